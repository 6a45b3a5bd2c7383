' File > Open Segment and Save To File, the Edit menu, Options > Lock the Editor and the Selection menu.
Public Class EditorTests

    ''' <summary>
    ''' The HTML that the assertions expect each Selection &gt; Insert command to put into the
    ''' document, so the expected texts are built from it.
    ''' </summary>
    Private Const Field As String = "<A href="""" style=""color=BLUE"">MAILMERGEFIELD</A>"

    <Fact>
    Public Sub OpenSegmentMakesTheChosenFileTheDocument()
        ' The path is the answer that Run types into the open dialog, and writing the file first
        ' gives that dialog a real file to open.
        Dim segment As String = Path.Combine(Path.GetTempPath(), "segment.html")
        File.WriteAllText(segment, "<P>opened</P>")
        Run(Sub(form)
                form.mnuOpenSegment.PerformClick()
                Assert.Equal("<P>opened</P>", form.AxHTMLed1.DocumentHTML)
            End Sub, segment)
    End Sub

    <Fact>
    Public Sub CancelledOpenLeavesTheDocument()
        ' The answer Cancel clicks the open dialog's Cancel button, so the document must stay as
        ' the form left it.
        Run(Sub(form)
                Dim before As String = form.AxHTMLed1.DocumentHTML
                form.mnuOpenSegment.PerformClick()
                Assert.Equal(before, form.AxHTMLed1.DocumentHTML)
            End Sub, "Cancel")
    End Sub

    <Fact>
    Public Sub SaveToFileWritesTheDocument()
        Dim saved As String = Path.Combine(Path.GetTempPath(), "saved.html")
        ' Deleting first ensures that the file read below was written by this run and not left
        ' over from an earlier one.
        File.Delete(saved)
        Run(Sub(form)
                form.mnuSaveToFile.PerformClick()
                Assert.Equal(form.AxHTMLed1.DocumentHTML, File.ReadAllText(saved))
            End Sub, saved)
    End Sub

    <Fact>
    Public Sub CutCopyAndPasteGoThroughTheClipboard()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "<B>one</B> two"
                ' Selecting 'one' at index 3 copies just that word. The cut of ' two' then puts '
                ' two' on the clipboard in its place, so the later paste over 'one' gives '<B>
                ' two</B>'.
                SelectText(form, "one")
                form.mnuEditCopy.PerformClick()
                Assert.Equal("one", Clipboard.GetText())
                SelectText(form, " two")
                form.mnuEditCut.PerformClick()
                Assert.Equal("<B>one</B>", form.AxHTMLed1.DocumentHTML)
                SelectText(form, "one")
                form.mnuEditPaste.PerformClick()
                Assert.Equal("<B> two</B>", form.AxHTMLed1.DocumentHTML)
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoTakesBackPasteAndInsertAndRedoPutsThemBack()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "ab"
                SelectText(form, "b")
                form.mnuEditCopy.PerformClick()
                ' The first paste puts 'b' in place of the selected 'b', which leaves 'ab' with
                ' the cursor after it. The second paste inserts at the cursor, giving 'abb', and
                ' the insert then adds Field after the empty selection.
                form.mnuEditPaste.PerformClick()
                form.mnuEditPaste.PerformClick()
                form.mnuSelInsAfter.PerformClick()
                Assert.Equal("abb" & Field, form.AxHTMLed1.DocumentHTML)
                ' Two undos go back past the insert and the second paste to 'ab', and one redo
                ' brings the second paste back.
                form.mnuEditUndo.PerformClick()
                form.mnuEditUndo.PerformClick()
                Assert.Equal("ab", form.AxHTMLed1.DocumentHTML)
                form.mnuEditRedo.PerformClick()
                Assert.Equal("abb", form.AxHTMLed1.DocumentHTML)
            End Sub)
    End Sub

    <Fact>
    Public Sub LockedEditorRefusesChangesUntilUnlocked()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "<B>one</B>"
                Clipboard.SetText("two")
                SelectText(form, "one")
                form.mnuOptLock.PerformClick()
                Assert.True(form.mnuOptLock.Checked)
                Assert.True(Editor(form).ReadOnly)
                ' The stub's Change returns early while editing is off, so none of these commands
                ' may alter the text. The selection of 'one' stays in place for the paste after
                ' unlocking.
                For Each command As MenuItem In {form.mnuEditCut, form.mnuEditPaste, form.mnuSelInsReplace, form.mnuSelFormatSpan}
                    command.PerformClick()
                Next
                Assert.Equal("<B>one</B>", form.AxHTMLed1.DocumentHTML)
                form.mnuOptLock.PerformClick()
                Assert.False(form.mnuOptLock.Checked)
                form.mnuEditPaste.PerformClick()
                Assert.Equal("<B>two</B>", form.AxHTMLed1.DocumentHTML)
            End Sub)
    End Sub

    <Fact>
    Public Sub GetSelectionShowsItAsTextOrAsHtml()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "<P><B>Tom &amp; Jerry</B></P>"
                ' Run answers both message boxes with OK, and Shown keeps their messages in order.
                ' The text form drops tags and decodes &amp;, while the HTML form is the selection
                ' as it stands.
                SelectText(form, "<B>Tom &amp; Jerry</B>")
                form.mnuSelAsText.PerformClick()
                form.mnuSelAsHTML.PerformClick()
                Assert.Equal({"Tom & Jerry", "<B>Tom &amp; Jerry</B>"}, Shown)
            End Sub, "OK", "OK")
    End Sub

    <Fact>
    Public Sub WithNothingSelectedTheBoxIsEmptyAndCutChangesNothing()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "abc"
                ' This is an empty selection at index 1, so copy leaves the clipboard alone and
                ' Change removes nothing, and the cut keeps 'abc'.
                Editor(form).Select(1, 0)
                form.mnuSelAsText.PerformClick()
                form.mnuEditCut.PerformClick()
                Assert.Equal({""}, Shown)
                Assert.Equal("abc", form.AxHTMLed1.DocumentHTML)
            End Sub, "OK")
    End Sub

    <Fact>
    Public Sub InsertHtmlGoesBeforeOrAfterOrInPlaceOfTheSelection()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "[x]"
                SelectText(form, "x")
                form.mnuSelInsBefore.PerformClick()
                ' SelectText finds the first 'x', and Field holds no lowercase x, so each call
                ' lands on the original character.
                SelectText(form, "x")
                form.mnuSelInsAfter.PerformClick()
                Assert.Equal("[" & Field & "x" & Field & "]", form.AxHTMLed1.DocumentHTML)
                SelectText(form, "x")
                form.mnuSelInsReplace.PerformClick()
                Assert.Equal("[" & Field & Field & Field & "]", form.AxHTMLed1.DocumentHTML)
            End Sub)
    End Sub

    <Fact>
    Public Sub FormatSelectionWrapsItInTheGreenSpan()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "a b c"
                SelectText(form, "b")
                form.mnuSelFormatSpan.PerformClick()
                Assert.Equal("a <SPAN style=""color:green"">b</SPAN> c", form.AxHTMLed1.DocumentHTML)
            End Sub)
    End Sub

End Class
