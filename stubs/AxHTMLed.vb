' Stand-in for the HTML editor ActiveX control's Windows Forms wrapper (AxrmpHTML), not the real
' control: it shows the document's HTML source in a RichTextBox (no HTML rendering), with a small
' toolbar and a status line, and does the editing, FTP, image and spelling work itself.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Namespace AxrmpHTML

    Public Class __HTMLed_FTPErrorEvent
        Public errDesc As String
    End Class

    Public Class __HTMLed_FTPSuccessEvent
        Public message As String
    End Class

    Public Class __HTMLed_FTPTransferProgressEvent
        Public currentBytes, totalBytes As Integer
    End Class

    Public Class __HTMLed_ToolButtonClickEvent
        Public buttonName As String
    End Class

    Public Class __HTMLed_SpellCheckCompleteEvent
        Public cancelled As Boolean
    End Class

    Public Class __HTMLed_SpellCheckWordEvent
        Public oldWord As String
    End Class

    Public Class AxHTMLed
        Inherits UserControl
        Implements ISupportInitialize

        Public Event FTPError(ByVal sender As Object, ByVal e As __HTMLed_FTPErrorEvent)
        Public Event FTPSuccess(ByVal sender As Object, ByVal e As __HTMLed_FTPSuccessEvent)
        Public Event FTPTransferProgress(ByVal sender As Object, ByVal e As __HTMLed_FTPTransferProgressEvent)
        Public Event ToolButtonClick(ByVal sender As Object, ByVal e As __HTMLed_ToolButtonClickEvent)
        Public Event SpellCheckComplete(ByVal sender As Object, ByVal e As __HTMLed_SpellCheckCompleteEvent)
        Public Event SpellCheckWord(ByVal sender As Object, ByVal e As __HTMLed_SpellCheckWordEvent)

        ''' <summary>
        ''' The value is only stored here and nothing reads it, whereas AxHost, the base class of
        ''' generated ActiveX wrappers, uses the state assigned to OcxState to restore the control's
        ''' saved properties.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property CSSText As String
        Public Property BaseURL As String
        Public Property isAccessContained As Boolean
        Public Property ShowFTPDialog As Boolean
        Public Property FTPHost As String
        Public Property FTPInitDir As String
        Public Property FTPUser As String
        Public Property FTPPassword As String
        Public Property FTPPassive As Boolean
        Public Property FTPTransferType As rmpHTML.ed_FTPTransferType
        Public Property FTPSaveToURL As String
        Public Property LocalImageStore As String
        Public Property UploadImages As Boolean

        Private WithEvents box As New RichTextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly tools As New ToolStrip
        Private ReadOnly status As New Label With {.Dock = DockStyle.Bottom, .Text = "Evaluation version"}
        ' The control keeps its own undo history: Mono's RichTextBox does not undo a paste.
        Private ReadOnly history As New List(Of String)
        Private current As Integer
        Private restoring As Boolean
        Private Shared words As HashSet(Of String)
        Private Const HtmlFiles As String = "HTML files|*.htm;*.html|All files|*.*"

        Public Sub New()
            Controls.Add(box)
            Controls.Add(tools)
            Controls.Add(status)
            For Each name As String In {"cut", "copy", "paste", "undo", "redo", "image", "spelling"}
                tools.Items.Add(name, Nothing, AddressOf ToolClick).Name = name
            Next
            DocumentHTML = ""
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' The stand-in accepts no key, so the control stays an evaluation copy.
        Public Sub setLicenceKey(ByVal key As String)
            status.Text = "Evaluation version: the licence key was not accepted"
        End Sub

        Public Property DocumentHTML As String
            Get
                Return box.Text
            End Get
            Set(ByVal value As String)
                Restore(value)
                history.Clear()
                history.Add(box.Text)
                current = 0
            End Set
        End Property

        Public Property EditorEnabled As Boolean
            Get
                Return Not box.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                box.ReadOnly = Not value
                tools.Visible = value
            End Set
        End Property

        Private Sub ToolClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim name As String = CType(sender, ToolStripItem).Name
            RaiseEvent ToolButtonClick(Me, New __HTMLed_ToolButtonClickEvent With {.buttonName = name})
            Select Case name
                Case "cut" : cut_document()
                Case "copy" : copy_document()
                Case "paste" : paste_document()
                Case "undo" : undo_document()
                Case "redo" : redo_document()
                Case "image" : InsertImage(UploadImages)
                Case "spelling" : SpellCheck()
            End Select
        End Sub

        Private Sub box_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles box.TextChanged
            If restoring Then Return
            history.RemoveRange(current + 1, history.Count - current - 1)
            history.Add(box.Text)
            current = history.Count - 1
        End Sub

        Private Sub Restore(ByVal html As String)
            restoring = True
            box.Text = html
            restoring = False
        End Sub

        ' Puts text in place of a part of the document, when editing is enabled; the cursor follows it.
        Private Sub Change(ByVal start As Integer, ByVal length As Integer, ByVal text As String)
            If Not EditorEnabled Then Return
            box.Text = box.Text.Remove(start, length).Insert(start, text)
            box.Select(start + text.Length, 0)
        End Sub

        Public Sub cut_document()
            If Not EditorEnabled Then Return
            copy_document()
            Change(box.SelectionStart, box.SelectionLength, "")
        End Sub

        Public Sub copy_document()
            If box.SelectionLength > 0 Then Clipboard.SetText(box.SelectedText)
        End Sub

        Public Sub paste_document()
            If Clipboard.ContainsText() Then Change(box.SelectionStart, box.SelectionLength, Clipboard.GetText())
        End Sub

        Public Sub undo_document()
            If EditorEnabled AndAlso current > 0 Then
                current -= 1
                Restore(history(current))
            End If
        End Sub

        Public Sub redo_document()
            If EditorEnabled AndAlso current < history.Count - 1 Then
                current += 1
                Restore(history(current))
            End If
        End Sub

        Public Function GetCurrentSelection(ByVal asHtml As Boolean) As String
            If asHtml Then Return box.SelectedText
            Return WebUtility.HtmlDecode(Regex.Replace(box.SelectedText, "<[^>]*>", ""))
        End Function

        Public Sub InsertAtCursor(ByVal html As String, ByVal type As rmpHTML.ed_InsertType)
            Dim start As Integer = box.SelectionStart, length As Integer = box.SelectionLength
            Select Case type
                Case rmpHTML.ed_InsertType.ed_SELECTION_REPLACE : Change(start, length, html)
                Case rmpHTML.ed_InsertType.ed_SELECTION_BEFORE : Change(start, 0, html)
                Case rmpHTML.ed_InsertType.ed_SELECTION_AFTER : Change(start + length, 0, html)
            End Select
        End Sub

        Public Sub FormatSelection(ByVal openTag As String, ByVal closeTag As String)
            Change(box.SelectionStart, box.SelectionLength, openTag & box.SelectedText & closeTag)
        End Sub

        Public Sub Open_document()
            Using dialog As New OpenFileDialog With {.Filter = HtmlFiles}
                If dialog.ShowDialog() = DialogResult.OK Then DocumentHTML = File.ReadAllText(dialog.FileName)
            End Using
        End Sub

        ' With no file name, or when asked to, a dialog asks where to save.
        Public Sub Save_document(Optional ByVal fileName As String = "", Optional ByVal showDialog As Boolean = True)
            If fileName = "" OrElse showDialog Then
                Using dialog As New SaveFileDialog With {.Filter = HtmlFiles, .FileName = fileName}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                    fileName = dialog.FileName
                End Using
            End If
            File.WriteAllText(fileName, DocumentHTML)
        End Sub

        ' Uploads a file to ftp://FTPHost/FTPInitDir/remoteName; the events tell how it goes.
        Public Function PutFileFTP(ByVal localFile As String, ByVal remoteName As String) As Boolean
            Try
                Dim request As FtpWebRequest = CType(WebRequest.Create("ftp://" & FTPHost & "/" & FTPInitDir & "/" & remoteName), FtpWebRequest)
                request.Method = WebRequestMethods.Ftp.UploadFile
                request.Credentials = New NetworkCredential(FTPUser, FTPPassword)
                request.UsePassive = FTPPassive
                request.UseBinary = FTPTransferType = rmpHTML.ed_FTPTransferType.ed_FTPBINARY
                Dim data As Byte() = File.ReadAllBytes(localFile)
                Using stream As Stream = request.GetRequestStream()
                    For sent As Integer = 0 To data.Length - 1 Step 4096
                        Dim count As Integer = Math.Min(4096, data.Length - sent)
                        stream.Write(data, sent, count)
                        RaiseEvent FTPTransferProgress(Me, New __HTMLed_FTPTransferProgressEvent With {.currentBytes = sent + count, .totalBytes = data.Length})
                    Next
                End Using
                Using response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                    RaiseEvent FTPSuccess(Me, New __HTMLed_FTPSuccessEvent With {.message = remoteName & " uploaded: " & response.StatusDescription})
                End Using
                Return True
            Catch ex As Exception
                RaiseEvent FTPError(Me, New __HTMLed_FTPErrorEvent With {.errDesc = ex.Message})
                Return False
            End Try
        End Function

        ' The src of each IMG tag that names a local file.
        Private Function LocalImages() As List(Of String)
            Dim found As New List(Of String)
            For Each m As Match In Regex.Matches(box.Text, "<img\b[^>]*?\bsrc\s*=\s*(""[^""]*""|'[^']*'|[^\s>]+)", RegexOptions.IgnoreCase)
                Dim src As String = m.Groups(1).Value.Trim(""""c, "'"c)
                If File.Exists(src) Then found.Add(src)
            Next
            Return found
        End Function

        Public Function CountLocalImages() As Integer
            Return LocalImages().Count
        End Function

        Public Sub UploadAllImages()
            For Each image As String In LocalImages().Distinct()
                Dim name As String = Path.GetFileName(image)
                If PutFileFTP(image, name) Then box.Text = box.Text.Replace(image, FTPSaveToURL & name)
            Next
        End Sub

        Public Sub Insert_Image_NoFTP()
            InsertImage(False)
        End Sub

        ' Copies an image that the user picks into the local image store and puts an IMG tag for it
        ' at the cursor; with upload, the image goes to the FTP server and the tag names its URL.
        Private Sub InsertImage(ByVal upload As Boolean)
            If Not EditorEnabled Then Return
            Using dialog As New OpenFileDialog With {.Filter = "Images|*.gif;*.jpg;*.jpeg;*.png;*.bmp|All files|*.*"}
                If dialog.ShowDialog() <> DialogResult.OK Then Return
                Dim name As String = Path.GetFileName(dialog.FileName)
                Dim copy As String = Path.Combine(LocalImageStore, name)
                If Path.GetFullPath(copy) <> Path.GetFullPath(dialog.FileName) Then File.Copy(dialog.FileName, copy, True)
                Dim src As String = copy
                If upload AndAlso PutFileFTP(copy, name) Then src = FTPSaveToURL & name
                Change(box.SelectionStart, box.SelectionLength, "<IMG src=""" & src & """>")
            End Using
        End Sub

        ' Offers a replacement for each word of the text that Debian's word list does not hold.
        Public Sub SpellCheck()
            If words Is Nothing Then words = New HashSet(Of String)(File.ReadAllLines("/usr/share/dict/words"), StringComparer.OrdinalIgnoreCase)
            Dim cancelled As Boolean
            Dim checkedHtml As String = Regex.Replace(box.Text, "<[^>]*>|&\w+;|([A-Za-z]+(?:'[A-Za-z]+)*)",
                Function(m As Match) As String
                    If cancelled OrElse Not m.Groups(1).Success OrElse words.Contains(m.Value) Then Return m.Value
                    RaiseEvent SpellCheckWord(Me, New __HTMLed_SpellCheckWordEvent With {.oldWord = m.Value})
                    Dim answer As String = InputBox("'" & m.Value & "' is not in the word list. Replace it with:", "Check Spelling", m.Value)
                    cancelled = answer = ""
                    Return If(cancelled, m.Value, answer)
                End Function)
            If checkedHtml <> box.Text Then Change(0, box.TextLength, checkedHtml)
            RaiseEvent SpellCheckComplete(Me, New __HTMLed_SpellCheckCompleteEvent With {.cancelled = cancelled})
        End Sub

    End Class

End Namespace
