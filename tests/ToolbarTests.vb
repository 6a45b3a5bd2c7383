' The control's toolbar, Options > Images > Always Upload Images and Options > Check Spelling.
Public Class ToolbarTests

    ''' <summary>
    ''' Finds the control's one ToolStrip, then the button by its Name, which the stub sets to the
    ''' command's name.
    ''' </summary>
    Private Shared Sub Click(ByVal form As Form1, ByVal button As String)
        form.AxHTMLed1.Controls.OfType(Of ToolStrip).Single().Items(button).PerformClick()
    End Sub

    <Fact>
    Public Sub ToolbarButtonsRunTheirCommandsAndReachTheLog()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "one two"
                SelectText(form, " two")
                Click(form, "cut")
                Assert.Equal("one", form.AxHTMLed1.DocumentHTML)
                ' The cut left ' two' on the clipboard and the cursor at 3, so paste gives 'one
                ' two'. The history is then ['one two', 'one', 'one two']; two undos reach index
                ' 0, and the redo returns 'one'.
                Click(form, "paste")
                Click(form, "undo")
                Click(form, "undo")
                Click(form, "redo")
                Assert.Equal("one", form.AxHTMLed1.DocumentHTML)
                SelectText(form, "one")
                Click(form, "copy")
                Assert.Equal("one", Clipboard.GetText())
                ' The word 'one' is in the word list, so the check raises no prompt and needs no
                ' answer, and it ends not cancelled.
                Click(form, "spelling")
                For Each button As String In {"cut", "paste", "undo", "redo", "copy", "spelling"}
                    Assert.Contains("Toolbar button Clicked : " & button, form.TextBox1.Text)
                Next
                Assert.Contains("Spell Check Completed : User did not Cancel", form.TextBox1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AlwaysUploadImagesSendsTheToolbarsImagesAtOnce()
        Run(Sub(form)
                ' One click turns the flag on, so the image button uploads the picked file and the
                ' tag names the server URL rather than the store copy.
                form.mnuOptImgUploadFlag.PerformClick()
                Assert.True(form.mnuOptImgUploadFlag.Checked)
                form.AxHTMLed1.DocumentHTML = ""
                Click(form, "image")
                Assert.Equal("<IMG src=""http://htmleditor.example/sample/up.gif"">", form.AxHTMLed1.DocumentHTML)
                Assert.True(File.Exists(Path.Combine(Server, "up.gif")))
                Assert.Contains("Toolbar button Clicked : image", form.TextBox1.Text)
            End Sub, NewImage("up.gif"))
    End Sub

    <Fact>
    Public Sub WithTheUploadFlagOffTheImageButtonInsertsLocally()
        Run(Sub(form)
                ' The second click turns the flag back off, so the image stays in the store and
                ' the tag names the local copy.
                form.mnuOptImgUploadFlag.PerformClick()
                form.mnuOptImgUploadFlag.PerformClick()
                Assert.False(form.mnuOptImgUploadFlag.Checked)
                form.AxHTMLed1.DocumentHTML = ""
                Click(form, "image")
                Assert.Equal("<IMG src=""" & Path.Combine(Application.StartupPath, "down.gif") & """>", form.AxHTMLed1.DocumentHTML)
                Assert.False(File.Exists(Path.Combine(Server, "down.gif")))
            End Sub, NewImage("down.gif"))
    End Sub

    <Fact>
    Public Sub CheckSpellingOffersAReplacementForEachUnknownWord()
        Run(Sub(form)
                ' The 'Helo' in the class attribute lies inside a tag, which the regex matches
                ' whole and returns unchanged, as it does with &amp;. Only the two text words
                ' prompt, and they take the answers in order.
                form.AxHTMLed1.DocumentHTML = "<P class=Helo>Helo wurld &amp; all</P>"
                form.mnuOptSpellCheck.PerformClick()
                Assert.Equal("<P class=Helo>Hello world &amp; all</P>", form.AxHTMLed1.DocumentHTML)
                Assert.Contains("Spelling check for word : Helo", form.TextBox1.Text)
                Assert.Contains("Spelling check for word : wurld", form.TextBox1.Text)
                Assert.Contains("Spell Check Completed : User did not Cancel", form.TextBox1.Text)
            End Sub, "Hello", "world")
    End Sub

    <Fact>
    Public Sub CancelInTheSpellingPromptEndsTheCheck()
        Run(Sub(form)
                ' Cancel makes InputBox return an empty string, so the first prompt cancels the
                ' check. Later words are returned as they stand without a prompt, and the
                ' unchanged text is not written back.
                form.AxHTMLed1.DocumentHTML = "Helo wurld"
                form.mnuOptSpellCheck.PerformClick()
                Assert.Equal("Helo wurld", form.AxHTMLed1.DocumentHTML)
                Assert.DoesNotContain("wurld", form.TextBox1.Text)
                Assert.Contains("Spell Check Completed : User Clicked Cancel", form.TextBox1.Text)
            End Sub, "Cancel")
    End Sub

End Class
