Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shows Form1 as the program does, on a UI thread of its own, and answers the boxes and dialogs
' that it opens as a user would.
Module UI

    ' The folder that the FTP server serves.
    Public ReadOnly Server As String = Environment.GetEnvironmentVariable("FTP_ROOT")

    ' What each answered box or dialog said: its message, or else its title.
    Public Shown As New List(Of String)

    ' Each answer is the text of a button to click, or else a text to type into the next box or
    ' dialog before accepting it.
    Public Sub Run(ByVal steps As Action(Of Form1), ByVal ParamArray answers As String())
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim thread As New Thread(
            Sub()
                Dim pending As New Queue(Of String)(answers)
                Dim seen As Form = Nothing, answered As Form = Nothing
                Using form As New Form1, timer As New Windows.Forms.Timer With {.Interval = 300}
                    AddHandler timer.Tick,
                        Sub()
                            Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot form AndAlso f IsNot answered)
                            If box Is Nothing OrElse pending.Count = 0 Then Return
                            ' A box is answered on the tick after it opened: closing Mono's file
                            ' dialog while it still makes thumbnails deadlocks.
                            If box IsNot seen Then
                                seen = box
                                Return
                            End If
                            answered = box
                            Answer(box, pending.Dequeue())
                        End Sub
                    Try
                        Shown.Clear()
                        form.Show()
                        timer.Start()
                        steps(form)
                        Assert.Empty(pending)
                    Catch ex As Exception
                        failure = ExceptionDispatchInfo.Capture(ex)
                    End Try
                End Using
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        If Not thread.Join(60000) Then Throw New TimeoutException("A box or dialog is still open after: " & String.Join(", ", Shown))
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub Answer(ByVal box As Form, ByVal answer As String)
        Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Shown.Add(If(message Is Nothing, box.Text, CStr(message.GetValue(box))))
        Dim buttons As List(Of Button) = box.Controls.OfType(Of Button).ToList()
        Dim button As Button = buttons.FirstOrDefault(Function(b) b.Text = answer)
        If button Is Nothing Then
            box.Controls.Cast(Of Control).First(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = answer
            button = buttons.First(Function(b) {"OK", "Open", "Save"}.Contains(b.Text))
        End If
        button.PerformClick()
    End Sub

    ' The control's source box, where a user types and selects.
    Public Function Editor(ByVal form As Form1) As RichTextBox
        Return form.AxHTMLed1.Controls.OfType(Of RichTextBox).Single()
    End Function

    ' Selects the first place where the text stands in the document.
    Public Sub SelectText(ByVal form As Form1, ByVal text As String)
        Editor(form).Select(form.AxHTMLed1.DocumentHTML.IndexOf(text), text.Length)
    End Sub

    ' A new image file of the given name, in a folder of its own.
    Public Function NewImage(ByVal name As String) As String
        Dim image As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), name)
        Directory.CreateDirectory(Path.GetDirectoryName(image))
        File.WriteAllBytes(image, {71, 73, 70})
        Return image
    End Function

End Module
