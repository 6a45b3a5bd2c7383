' Hosts an HTML editor control on a Windows form and wires its menus and events to it. Form1_Load
' fills the control with a welcome page and sets up its image, style, FTP and licence properties.
' After that, each menu handler makes one call to the control, and the control's FTP, toolbar and
' spell-check events all pass through addMessage to build a running log. The save-to-server path
' writes a local temporary file and uploads it by FTP under a name taken from the form's window
' handle. It then opens the uploaded copy in a browser.
Imports System.IO

Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'adds message to messages window in form
    Private Sub addMessage(ByVal strMessage As String)

        ' Adds the newest entry at the top of the log by putting it in front of the existing text.
        ' Each entry starts with the short time, for example "10:42 AM FTP Event : done" followed
        ' by a newline. The log is never trimmed, so it keeps growing for the life of the form.
        TextBox1.Text = DateTime.Now.ToShortTimeString _
                        + " " + strMessage + ControlChars.NewLine + TextBox1.Text
        ' Forces an immediate repaint so that messages raised during a long transfer appear as
        ' they arrive. Without it they might only show once the handler returns.
        TextBox1.Refresh()

    End Sub


#Region "HTMLED Object Events"

    ''' <summary>
    ''' Runs once when the form loads. Every editor property is set here, before the user can reach
    ''' any menu that depends on them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strHtml As String

        ' Clears the control's content before the new page is built and assigned below.
        AxHTMLed1.DocumentHTML() = ""

        ' Builds the welcome page as one string by concatenation. It is only assigned to
        ' DocumentHTML once the style sheet and base URL have been set.
        strHtml = "<DIV class=HeadCell align=center><FONT SIZE=4>rennoNex HTML Editor 3.2.2</FONT></DIV>"
        strHtml = strHtml & "<TABLE cellSpacing=0 cellPadding=0>"
        strHtml = strHtml & "<TR>"
        strHtml = strHtml & "<TD width=200><A href='http://htmleditor.example/vpages.aspx?ID=HTML Editor OCX'><IMG height=138 alt='HTML Editor Control 3.0.8' src='http://htmleditor.example/contentImages/editor6.jpg' width=200 border=0></A></TD>"
        strHtml = strHtml & "<TD vAlign=top><BR><BR>New Features : <BR>"
        strHtml = strHtml & "<UL>"
        strHtml = strHtml & "<LI>Links and images paths may be made relative"
        strHtml = strHtml & "<LI>Full support for Microsoft Access"
        strHtml = strHtml & "<LI>Images may be inserted and referenced in your HTML as local files and batch uploaded"
        strHtml = strHtml & "<LI>Localization of tool tips and Context menus via an editable language file"
        strHtml = strHtml & "<LI>Selection Highlighting for Cells, Tables and other HTML elements"
        strHtml = strHtml & "<LI>Fully customizable toolbars"
        strHtml = strHtml & "<LI>FTP Image Library Browsing"
        strHtml = strHtml & "<LI>Spell Checking</span>"
        strHtml = strHtml & "<BR><A href='http://htmleditor.example/download/setupHTMLEdit.exe'><IMG height=21 alt='Click to download an evaluation version of the HTML Editor ActiveX control' src='http://htmleditor.example/contentImages/download.gif' width=81 border=0></A></LI></UL></TD></TR>"
        strHtml = strHtml & "<TR>"
        strHtml = strHtml & "<TD class=paddedCell colSpan=2>"
        strHtml = strHtml & "A data bindable HTML WYSIWYG Designer ActiveX Control for Website CMS designers. Features table editting, CSS support via a CSS file or string. The embedded FTP class can upload images to a webserver automatically or, can be used independently to manage other website content. <BR><BR>HTML DOM branch status bar allows manipulation of tags, object properties and CSS classes of any HTML node. The CSS class of any HTML element can be altered with a single mouse click. Images may be resized proportionally or&nbsp;by 'click-and-drag'. <BR><BR>The editing features of the control can be disabled "
        strHtml = strHtml & "( which hides all the UI controls, and prevents&nbsp; the control from reacting to mouse and keyboard events in the displayed HTML ).&nbsp; <BR><BR><BR><A href='http://htmleditor.example/vpages.aspx?ID=HTML Editor OCX'>more&nbsp;info&nbsp;....&nbsp;</A></TD></TR></TABLE>"

        ' Local image copies are kept in the application's startup folder. CountLocalImages and
        ' UploadAllImages, used by the menus, work on the images that are referenced locally.
        AxHTMLed1.LocalImageStore = Application.StartupPath

        AxHTMLed1.setLicenceKey("licenceKey")
        ' Starts with automatic image upload off, so inserted images stay local until the user
        ' uploads them. The Option menu toggle can turn this back on.
        AxHTMLed1.UploadImages = False

        AxHTMLed1.CSSText = "http://htmleditor.example/css/stylesEG.css"

        AxHTMLed1.BaseURL = "http://htmleditor.example/"

        AxHTMLed1.DocumentHTML() = strHtml
        ' These FTP properties are the only connection details that PutFileFTP and UploadAllImages
        ' receive. The transfer type is binary, and the dialog is suppressed so it does not ask
        ' for them again.
        AxHTMLed1.FTPHost() = "htmleditor.example"
        AxHTMLed1.FTPInitDir() = "."
        AxHTMLed1.FTPPassive = True
        AxHTMLed1.FTPPassword() = "ftpPassword"
        AxHTMLed1.FTPSaveToURL() = "http://htmleditor.example/sample/"
        AxHTMLed1.FTPTransferType() = rmpHTML.ed_FTPTransferType.ed_FTPBINARY
        AxHTMLed1.FTPUser() = "nBitsample"
        AxHTMLed1.ShowFTPDialog = False

        ' Sets the control's isAccessContained flag to True.
        AxHTMLed1.isAccessContained = True

    End Sub

#End Region

#Region "File Menu Options"

    Private Sub mnuOpenSegment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenSegment.Click
        ' The control shows its own open dialog and loads the chosen file.
        AxHTMLed1.Open_document()
    End Sub

    Private Sub mnuSaveToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveToFile.Click
        ' With no arguments, the control handles choosing where to save.
        AxHTMLed1.Save_document()
    End Sub

    Private Sub mnuSaveToWebServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveToWebServer.Click
        ' Deletes any temp file left from a previous save. Errors are ignored because the file is
        ' usually absent, and normal error handling is restored straight after.
        On Error Resume Next
        Kill("C:\temp.inc")
        On Error GoTo 0
        'save the file to a local temp.inc file
        'then transfer it to the server
        If AxHTMLed1.CountLocalImages > 0 Then
            ' Offers to upload local images first, so the uploaded page does not point at files on
            ' this machine. Declining still saves and uploads the page.
            If MsgBox("Upload locally referenced images before continuing?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                AxHTMLed1.UploadAllImages()
            End If
        End If
        ' Writes the current document to the temp path that PutFileFTP reads on the next line.
        AxHTMLed1.Save_document("C:\temp.inc", False)
        ' The remote name is the form's window handle plus ".inc". This gives a different name for
        ' each running window but the same name on every save from that window, so a later save
        ' overwrites the earlier copy on the server.
        If AxHTMLed1.PutFileFTP("C:\temp.inc", Handle.ToString & ".inc") Then
            'displays web page version of file, returned as an include file.. so we append .inc
            ' YOU'll HAVE TO CHANGE THIS : Give the correct path to your browser ..
            If Dir("C:\Program Files\Internet Explorer\IEXPLORE.EXE") <> "" Then
                ' Opens the server page that renders the uploaded include file. The handle-based
                ' file name is passed to it as a query parameter.
                Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE http://htmleditor.example/showcontent.asp?pagetodisplay=sample/" & Handle.ToString & ".inc", AppWinStyle.NormalFocus)
            Else
                ' Reached when the browser executable is not found at the fixed path.
                MsgBox("Cant find your browser exe .. please edit the line of code before this one!!!", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Could not save to FTP Server", MsgBoxStyle.Information, "HTML Editor VB.NET Example")
        End If

    End Sub

    ''' <summary>
    ''' End stops the whole program at once instead of closing the form normally.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        End
    End Sub

#End Region

#Region "Edit Menu Options"

    Private Sub mnuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCut.Click
        ' The edit commands pass straight to the control, which works on its own selection and
        ' undo history.
        AxHTMLed1.cut_document()
    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        AxHTMLed1.copy_document()
    End Sub

    Private Sub mnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click
        AxHTMLed1.paste_document()
    End Sub

    Private Sub mnuEditUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditUndo.Click
        AxHTMLed1.undo_document()
    End Sub

    Private Sub mnuEditRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditRedo.Click
        AxHTMLed1.redo_document()
    End Sub

#End Region

#Region "Option Menu"

    Private Sub mnuOptLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptLock.Click
        ' Toggles editing on or off. The menu tick is set to the inverse, so a checked item means
        ' the document is locked.
        AxHTMLed1.EditorEnabled() = Not AxHTMLed1.EditorEnabled
        ' This reads the value just written above, so the tick stays in step with the control.
        mnuOptLock.Checked() = Not AxHTMLed1.EditorEnabled
    End Sub

    Private Sub mnuOptSpellCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptSpellCheck.Click
        ' Results come back through the SpellCheckWord and SpellCheckComplete events further down.
        AxHTMLed1.SpellCheck()
    End Sub

    Private Sub mnuOptImgUploadFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptImgUploadFlag.Click
        ' Flips automatic upload, and the tick mirrors the new value directly. This is the
        ' opposite of the lock item's inverted tick.
        AxHTMLed1.UploadImages() = Not AxHTMLed1.UploadImages
        mnuOptImgUploadFlag.Checked() = AxHTMLed1.UploadImages
    End Sub

    Private Sub mnuOptImgInsertNoFTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptImgInsertNoFTP.Click
        ' Inserts an image reference without starting an FTP transfer.
        AxHTMLed1.Insert_Image_NoFTP()
    End Sub

    Private Sub mnuOptImgUploadAllLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptImgUploadAllLocal.Click
        ' Checks the count first so the user gets a message instead of an upload with nothing to
        ' send.
        If AxHTMLed1.CountLocalImages > 0 Then
            AxHTMLed1.UploadAllImages()
        Else
            MsgBox("There are no local images to upload!", MsgBoxStyle.Information, "HTML Editor Example")
        End If
    End Sub

#End Region

#Region "Selection Menu"

    Private Sub mnuSelAsText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelAsText.Click
        ' False asks for the selection as plain text and True asks for its markup. The result is
        ' shown unchanged.
        MsgBox(AxHTMLed1.GetCurrentSelection(False))
    End Sub

    Private Sub mnuSelAsHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelAsHTML.Click
        MsgBox(AxHTMLed1.GetCurrentSelection(True))
    End Sub

    Private Sub mnuSelInsReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelInsReplace.Click
        ' Chr(34) supplies the double quotes, producing an anchor with an empty href and blue
        ' styling around the placeholder MAILMERGEFIELD. This handler replaces the selection with
        ' that anchor. The next two insert the same markup before or after the selection.
        AxHTMLed1.InsertAtCursor("<A href=" & Chr(34) & Chr(34) & " style=" & Chr(34) & "color=BLUE" & Chr(34) & ">MAILMERGEFIELD</A>", rmpHTML.ed_InsertType.ed_SELECTION_REPLACE)
    End Sub

    Private Sub mnuSelInsBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelInsBefore.Click
        AxHTMLed1.InsertAtCursor("<A href=" & Chr(34) & Chr(34) & " style=" & Chr(34) & "color=BLUE" & Chr(34) & ">MAILMERGEFIELD</A>", rmpHTML.ed_InsertType.ed_SELECTION_BEFORE)
    End Sub

    Private Sub mnuSelInsAfter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelInsAfter.Click
        AxHTMLed1.InsertAtCursor("<A href=" & Chr(34) & Chr(34) & " style=" & Chr(34) & "color=BLUE" & Chr(34) & ">MAILMERGEFIELD</A>", rmpHTML.ed_InsertType.ed_SELECTION_AFTER)
    End Sub

    Private Sub mnuSelFormatSpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelFormatSpan.Click
        ' Wraps the current selection in the given opening and closing tags, here a green span.
        AxHTMLed1.FormatSelection("<SPAN style=" & Chr(34) & "color:green" & Chr(34) & ">", "</SPAN>")
    End Sub

#End Region

#Region "HTMLED ACTIVEX CONTROL EVENTS"


    ''' <summary>
    ''' Each control event handler below only writes a labelled line to the log through addMessage.
    ''' </summary>
    Private Sub AxHTMLed1_FTPError(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_FTPErrorEvent) Handles AxHTMLed1.FTPError
        ' the events are defined in the htmled.idl file
        ' you'll probably want to override these evnets to notify users of signficant events, like when a transfer fails or completes
        addMessage("FTP Error : " + e.errDesc)
    End Sub

    Private Sub AxHTMLed1_FTPSuccess(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_FTPSuccessEvent) Handles AxHTMLed1.FTPSuccess
        addMessage("FTP Event : " + e.message)
    End Sub

    Private Sub AxHTMLed1_FTPTransferProgress(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_FTPTransferProgressEvent) Handles AxHTMLed1.FTPTransferProgress
        ' Reports the transferred bytes against the total. For example, 2048 of 8192 is logged as
        ' "2048 of 8192".
        addMessage("FTP Transfer Progress : " + e.currentBytes.ToString + " of " + e.totalBytes.ToString)
    End Sub

    Private Sub AxHTMLed1_ToolButtonClick(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_ToolButtonClickEvent) Handles AxHTMLed1.ToolButtonClick
        addMessage("Toolbar button Clicked : " + e.buttonName)
    End Sub

    Private Sub AxHTMLed1_SpellCheckComplete(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_SpellCheckCompleteEvent) Handles AxHTMLed1.SpellCheckComplete
        ' The cancelled flag tells apart a spell check the user stopped and one that ran to the
        ' end.
        If e.cancelled Then
            addMessage("Spell Check Completed : User Clicked Cancel")
        Else
            addMessage("Spell Check Completed : User did not Cancel")
        End If
    End Sub

    Private Sub AxHTMLed1_SpellCheckWord(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_SpellCheckWordEvent) Handles AxHTMLed1.SpellCheckWord
        addMessage("Spelling check for word : " + e.oldWord)
    End Sub


#End Region

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Releases the editor control when the form closes.
        AxHTMLed1.Dispose()

    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
