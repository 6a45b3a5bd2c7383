' File > Save To Webserver and the Images menu, against the FTP server that tests/run starts.
Public Class ImageTests

    <Fact>
    Public Sub SaveToWebserverUploadsTheLocalImagesAndThePage()
        Dim image As String = NewImage("page.gif")
        ' Run answers Yes to the upload question and OK to the browser message, in the order that
        ' Shown records them.
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = "<IMG src=""" & image & """>"
                form.mnuSaveToWebServer.PerformClick()
                ' UploadAllImages puts FTPSaveToURL and the file name in place of the local path,
                ' so the saved page must name the server URL.
                Assert.Equal("<IMG src=""http://htmleditor.example/sample/page.gif"">", File.ReadAllText(Path.Combine(Server, form.Handle.ToString & ".inc")))
                Assert.True(File.Exists(Path.Combine(Server, "page.gif")))
                ' NewImage writes three bytes, less than one 4096-byte chunk, so PutFileFTP raises
                ' a single progress event reporting 3 of 3.
                Assert.Contains("FTP Transfer Progress : 3 of 3", form.TextBox1.Text)
                Assert.Contains("FTP Event : ", form.TextBox1.Text)
                Assert.Equal({"Upload locally referenced images before continuing?", "Cant find your browser exe .. please edit the line of code before this one!!!"}, Shown)
            End Sub, "Yes", "OK")
    End Sub

    <Fact>
    Public Sub SaveToWebserverWithNoServerSaysSo()
        Run(Sub(form)
                ' No FTP server is expected on port 1 of this host, so the upload fails and
                ' PutFileFTP raises FTPError instead of FTPSuccess.
                form.AxHTMLed1.FTPHost = "htmleditor.example:1"
                form.mnuSaveToWebServer.PerformClick()
                Assert.Contains("FTP Error : ", form.TextBox1.Text)
                Assert.Equal({"Could not save to FTP Server"}, Shown)
            End Sub, "OK")
    End Sub

    <Fact>
    Public Sub InsertImageCopiesItIntoTheStoreWithNoUpload()
        Run(Sub(form)
                form.AxHTMLed1.DocumentHTML = ""
                form.mnuOptImgInsertNoFTP.PerformClick()
                ' The copy is expected in the application folder, where the image store must lie,
                ' and nothing may reach the server when uploading is off.
                Dim copy As String = Path.Combine(Application.StartupPath, "store.gif")
                Assert.Equal("<IMG src=""" & copy & """>", form.AxHTMLed1.DocumentHTML)
                Assert.True(File.Exists(copy))
                Assert.False(File.Exists(Path.Combine(Server, "store.gif")))
            End Sub, NewImage("store.gif"))
    End Sub

    <Fact>
    Public Sub UploadAllSendsEachLocalImageAndPointsItsSrcAtTheServer()
        Dim image As String = NewImage("all.gif")
        Run(Sub(form)
                ' The http src names no local file, so LocalImages skips it, and only the second
                ' image is uploaded and rewritten.
                form.AxHTMLed1.DocumentHTML = "<IMG src='http://htmleditor.example/x.gif'><IMG src=""" & image & """>"
                form.mnuOptImgUploadAllLocal.PerformClick()
                Assert.Equal("<IMG src='http://htmleditor.example/x.gif'><IMG src=""http://htmleditor.example/sample/all.gif"">", form.AxHTMLed1.DocumentHTML)
                Assert.True(File.Exists(Path.Combine(Server, "all.gif")))
            End Sub)
    End Sub

    <Fact>
    Public Sub UploadAllWithNoLocalImagesSaysSo()
        Run(Sub(form)
                form.mnuOptImgUploadAllLocal.PerformClick()
                Assert.Equal({"There are no local images to upload!"}, Shown)
            End Sub, "OK")
    End Sub

End Class
