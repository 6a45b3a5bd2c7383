''' <summary>
''' Checks that Form1 starts with the sample page in the editor, judged by its opening and closing
''' markup, and with an empty log box.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub StartShowsTheSamplePageAndAnEmptyLog()
        Run(Sub(form)
                Assert.StartsWith("<DIV class=HeadCell align=center><FONT SIZE=4>rennoNex HTML Editor", form.AxHTMLed1.DocumentHTML)
                Assert.EndsWith("more&nbsp;info&nbsp;....&nbsp;</A></TD></TR></TABLE>", form.AxHTMLed1.DocumentHTML)
                Assert.Equal("", form.TextBox1.Text)
            End Sub)
    End Sub

End Class
