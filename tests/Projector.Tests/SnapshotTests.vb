''' <summary>Capturing, previewing and uploading snapshots through the main form in this process.</summary>
Public Class SnapshotTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own Session, which Dispose tears down.
    ''' </summary>
    Private ReadOnly s As New Session()

    Public Sub New()
        ' The constructor selects the second tab and turns off auto-naming and immediate upload.
        ' Tests that need these settings pass them through sendCaptureSettings_.
        s.form.TabControl1.SelectedIndex = 1
        Preferences.doAutoName = False
        Preferences.uploadImmediately = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        s.Dispose()
    End Sub

    ''' <summary>
    ''' The test picture is white with a blue 20 by 10 block at 40,30, covering columns 40 to 59 and
    ''' rows 30 to 39, so crops can be checked by pixel.
    ''' </summary>
    Private Shared Function picture(ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim b As New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Blue, 40, 30, 20, 10)
        End Using
        Return b
    End Function

    <Fact>
    Public Sub AFullScreenCaptureShowsItsThumbnailAndTheFullSizePreview()
        ' The capture takes its picture from the clipboard, so a 300 by 200 picture is put there
        ' first. The pump gives the capture time to finish and the form time to come back.
        Clipboard.SetDataObject(New DataObject(picture(300, 200)))
        s.form.captureFullScreen.PerformClick()
        Session.pump(1500)
        Assert.True(s.form.Visible)
        Assert.True(s.form.thumbnail.Visible)
        ' The thumbnail keeps the picture's ratio at 130 wide: 200 × 130 / 300 = 86.7, which comes
        ' to 87.
        Assert.Equal(New Size(130, 87), s.form.thumbnail.Size)

        Session.mouse(s.form.thumbnail, "OnClick")
        Dim preview = Application.OpenForms.OfType(Of ImagePreviewForm)().Single()
        ' Clicking the thumbnail opens the preview with the full 300 by 200 picture, not the
        ' thumbnail.
        Assert.Equal(New Size(300, 200), preview.imagePreviewBox.Image.Size)
        Session.pump(800)
        Assert.Equal(Color.FromArgb(255, 192, 128), preview.Button1.BackColor)
    End Sub

    <Fact>
    Public Sub ACapturedRegionIsCroppedFromTheScreenshot()
        Clipboard.SetDataObject(New DataObject(picture(300, 200)))
        s.form.captureRegionButton.PerformClick()
        Session.pump(1500)
        Assert.True(Tools.myRegionSelector.Visible)
        ' Dragging up and to the left, from 60,40 to 40,30, still selects the 20 by 10 box at
        ' 40,30, which is exactly the blue block. Its far corner 19,9 must be blue.
        Session.mouse(Tools.myRegionSelector.image, "OnMouseDown", 60, 40)
        Session.mouse(Tools.myRegionSelector.image, "OnMouseUp", 40, 30)
        Assert.False(Tools.myRegionSelector.Visible)
        Assert.Equal(New Size(20, 10), CaptureTools.bmp.Size)
        Assert.Equal(Color.Blue.ToArgb(), CaptureTools.bmp.GetPixel(19, 9).ToArgb())
        ' The 20 by 10 crop is not enlarged for its thumbnail.
        Assert.Equal(New Size(20, 10), s.form.thumbnail.Size)
    End Sub

    <Fact>
    Public Sub AnEmptyRegionIsNotCroppedAndTheWindowComesBackWithAnError()
        Clipboard.SetDataObject(New DataObject(picture(300, 200)))
        s.form.captureRegionButton.PerformClick()
        Session.pump(1500)
        Session.mouse(Tools.myRegionSelector.image, "OnMouseDown", 60, 40)
        ' Pressing and releasing at the same point selects nothing. The screenshot stays 300 by
        ' 200, no thumbnail appears, the form returns and one box captioned snapshot_error is
        ' answered.
        Session.mouse(Tools.myRegionSelector.image, "OnMouseUp", 60, 40)
        Assert.Equal(New Size(300, 200), CaptureTools.bmp.Size)
        Assert.False(s.form.thumbnail.Visible)
        Assert.True(s.form.Visible)
        Assert.Equal({"snapshot_error"}, s.answers)
    End Sub

    <Fact>
    Public Sub AutoNamingNamesTheSnapshotFromTheRootAndCounter()
        CaptureTools.bmp = picture(300, 200)
        ' With the fourth flag True, the name is the root plus the counter, giving shot3. With it
        ' False, the name box is left empty.
        s.form.sendCaptureSettings_("shot", 3, False, True, False)
        CaptureTools.imagePreviewShow(True)
        Assert.Equal("shot3", s.form.captureFilename.Text)
        s.form.sendCaptureSettings_("shot", 3, False, False, False)
        CaptureTools.imagePreviewShow(True)
        Assert.Equal("", s.form.captureFilename.Text)
    End Sub

    <Fact>
    Public Sub TheSnapshotIsUploadedToTheRoomsSharedFolder()
        ' The server answers "1;snap.jpg" to its one upload, and the room settings' fifth value
        ' points uploads at it.
        Using server As New UploadServer("1;snap.jpg")
            s.form.sendRoomSettings_(7, 42, "Math", "127.0.0.1", server.address, True, 80, False, 100, 100, 400, 300, 200, 150, 1280, 1024)
            s.form.sendCaptureSettings_("snap", 4, False, True, False)
            CaptureTools.bmp = picture(300, 200)
            CaptureTools.imagePreviewShow(True)
            s.form.privateCheckbox.Checked = True
            ' The page that is told of the upload is not here (Mono's WebBrowser has no document).
            Assert.IsType(Of NullReferenceException)(Record.Exception(Sub() s.form.uploadButton.PerformClick()))
            ' The URL carries room 42, the auto name snap4.jpg and private=1 from the ticked box.
            Assert.Equal("/sharedfolders/upload_file.php?room=42&filename=snap4.jpg&private=1", server.request)
            Assert.Equal("File Sent", s.form.uploadButton.Text)
            ' After a sent file the counter moves on from 4 to 5, and the file is kept under
            ' snapshots.
            Assert.Equal(5, Preferences.autoNameCounter)
            Assert.True(IO.File.Exists(Tools.baseDir & "snapshots/snap4.jpg"))
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedOrUnreachableUploadIsReportedAndCanBeRetried()
        ' An answer of "0" is handled as a refusal: one snapshot_error box, the button back to
        ' "Upload", and uploading left available for a retry.
        Using server As New UploadServer("0")
            s.form.sendRoomSettings_(7, 42, "Math", "127.0.0.1", server.address, True, 80, False, 100, 100, 400, 300, 200, 150, 1280, 1024)
            CaptureTools.bmp = picture(300, 200)
            CaptureTools.imagePreviewShow(True)
            s.form.captureFilename.Text = "snap"
            s.form.uploadButton.PerformClick()
            Assert.Equal({"snapshot_error"}, s.answers)
            Assert.Equal("Upload", s.form.uploadButton.Text)
            Assert.True(CaptureTools.uploadingAvailable)
        End Using

        ' Nothing listens on port 1 of this machine
        Preferences.uploadServerIP = "127.0.0.1:1"
        ' An unreachable server ends the same way, adding a second snapshot_error box.
        s.form.uploadButton.PerformClick()
        Assert.Equal({"snapshot_error", "snapshot_error"}, s.answers)
        Assert.Equal("Upload", s.form.uploadButton.Text)
        Assert.True(CaptureTools.uploadingAvailable)
    End Sub

    <Fact>
    Public Sub TheSnapshotSettingsRefuseAnEmptyAutoName()
        ' With auto-naming ticked, an empty name is refused with one message box. The window stays
        ' open and doAutoName keeps the False the constructor set.
        s.form.settingsCaptButton.PerformClick()
        Dim settings As SettingsCapt = Tools.mySettingsCapt
        Assert.True(settings.Visible)
        settings.doAutoName.Checked = True
        settings.autoName.Text = ""
        settings.okButton.PerformClick()
        Assert.Single(s.answers)
        Assert.True(settings.Visible)
        Assert.False(Preferences.doAutoName)

        ' With a name given, OK stores all three settings and hides the window.
        settings.autoName.Text = "pic"
        settings.capturePrimaryOnly.Checked = True
        settings.okButton.PerformClick()
        Assert.False(settings.Visible)
        Assert.Equal({"pic", "True", "True"}, {Preferences.autoName, Preferences.doAutoName.ToString(), Preferences.capturePrimaryOnly.ToString()})
    End Sub
End Class

''' <summary>The room's upload page on this machine: it answers one upload with the given text.</summary>
Friend Class UploadServer
    Implements IDisposable

    ''' <summary>
    ''' The listener answers a single request, so each test makes at most one upload per server.
    ''' </summary>
    Private ReadOnly listener As New Net.HttpListener()
    Public ReadOnly address As String
    Public request As String

    Public Sub New(ByVal answer As String)
        ' Random.Next excludes its upper bound, so the port lies between 20000 and 39999. The
        ' address is host:port with no scheme, as sendRoomSettings_ receives it.
        Dim port As Integer = New Random().Next(20000, 40000)
        address = "127.0.0.1:" & port
        listener.Prefixes.Add("http://" & address & "/")
        listener.Start()
        ' The callback records the raw URL of the first request, writes the given answer as ASCII
        ' and closes the response. No further request is accepted.
        listener.BeginGetContext(Sub(r)
                                     Dim context = listener.EndGetContext(r)
                                     request = context.Request.RawUrl
                                     Dim body = Text.Encoding.ASCII.GetBytes(answer)
                                     context.Response.OutputStream.Write(body, 0, body.Length)
                                     context.Response.Close()
                                 End Sub, Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the listener frees the port whether or not a request came.
        listener.Close()
    End Sub
End Class
