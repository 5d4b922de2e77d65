Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Windows.Forms


Module CaptureTools
    
    Public Enum SCREEN_SHOT_TYPE
        SCREEN_SHOT_ALL_MONITORS = 0
        SCREEN_SHOT_PRIMARY_MONITOR = 1
        SCREEN_SHOT_REGION = 2
        SCREEN_SHOT_WINDOW = 3
    End Enum

    Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As Integer
    Declare Function CreateCompatibleDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Declare Function CreateCompatibleBitmap Lib "GDI32" (ByVal hDC As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
    Declare Function SelectObject Lib "GDI32" (ByVal hDC As Integer, ByVal hObject As Integer) As Integer
    Declare Function BitBlt Lib "GDI32" (ByVal srchDC As Integer, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcW As Integer, ByVal srcH As Integer, ByVal desthDC As Integer, ByVal destX As Integer, ByVal destY As Integer, ByVal op As Integer) As Integer
    Declare Function DeleteDC Lib "GDI32" (ByVal hDC As Integer) As Integer
    Declare Function DeleteObject Lib "GDI32" (ByVal hObj As Integer) As Integer

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Public Structure MONITORINFOEX
        ''' <summary>
        ''' GetMonitorInfo needs cbSize set to the structure size before the call.
        ''' </summary>
        Dim cbSize As Integer
        Dim rcMonitor As ProjectionTools.RECT2
        Dim rcWork As ProjectionTools.RECT2
        Dim dwFlags As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szDevice As String
    End Structure

    Declare Function MonitorFromWindow Lib "user32.dll" (ByVal hwnd As Integer, ByVal dwFlags As Integer) As Integer
    Declare Function GetMonitorInfo Lib "user32.dll" Alias "GetMonitorInfoA" (ByVal hMonitor As Integer, ByRef lpmi As MONITORINFOEX) As Integer
    Declare Function MonitorFromPoint Lib "user32.dll" (ByVal x As Integer, ByVal y As Integer, ByVal dwFlags As Integer) As Integer

    ' Global variables to store image and width / height values
    Dim screenShotWidth As Integer
    Public screenshotHeight As Integer
    ''' <summary>
    ''' The current capture. Every capture path replaces it, and the crop, preview and upload code
    ''' read it.
    ''' </summary>
    Public bmp As Bitmap
    Public fileName As String
    ' Maximum width/height of image preview thumbnail
    Const THUMBNAIL_MAX_WIDTH As Integer = 130
    Const THUMBNAIL_MAX_HEIGHT As Integer = 112

    ' Function to define abort callback used in GetThumbnailImage call
    Function GetThumbnailImageAbort() As [Delegate]
        ' Do nothing
    End Function

    ' Calculates appropriate size and displays image screenshot
    Public Sub imagePreviewShow(ByVal worked As Boolean)
        Dim ratio As Single
        Dim xRatio As Single
        Dim thumbWidth As Single
        Dim thumbHeight As Single
        Dim bmpStore As Bitmap = bmp
        ' Calculate ratio to shrink image by
        xRatio = THUMBNAIL_MAX_WIDTH / bmpStore.Width
        ratio = THUMBNAIL_MAX_HEIGHT / bmpStore.Height
        ratio = Math.Min(xRatio, ratio)

        ' Prevent image being enlarged
        ratio = Math.Min(1, ratio)
        ' Calculate new image width / height
        thumbWidth = bmpStore.Width * ratio
        thumbHeight = bmpStore.Height * ratio

        ' Create thumbnail image
        form1.thumbnail.Image = bmpStore.GetThumbnailImage(thumbWidth, thumbHeight, GetThumbnailImageAbort, IntPtr.Zero)
        form1.thumbnail.Width = thumbWidth
        form1.thumbnail.Height = thumbHeight
        form1.thumbnail.Visible = True

        ' Each new capture re-enables uploading and clears the previous "File Sent" state.
        resetUploadButton()

        ' With auto-naming the name is the prefix plus the counter, e.g. "shot" and 3 give
        ' "shot3". Focusing the upload button lets Enter upload straight away.
        If (Preferences.doAutoName) Then
            form1.captureFilename.Text = Preferences.autoName & Preferences.autoNameCounter

            form1.uploadButton.Focus()
        Else
            form1.captureFilename.Text = ""
            form1.captureFilename.Focus()
        End If
        form1.Show()
        ' Immediate upload only runs with auto-naming, because otherwise the name box has just
        ' been emptied. It runs after Show so the button's status text is visible.
        If (Preferences.doAutoName) Then
            If (Preferences.uploadImmediately) Then
                form1.uploadButton_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Public Sub CapturePrimaryScreen()
        Dim DisplayID As String = "DISPLAY"
        Dim nill As String = ""
        Dim dc, memdc, bmap, bmapold, retval As Integer

        dc = CreateDC(DisplayID, nill, nill, nill)
        memdc = CreateCompatibleDC(dc)
        ' Indexes 8 and 10 are HORZRES and VERTRES, the width and height in pixels of the primary
        ' display.
        fw = GetDeviceCaps(dc, 8)
        fh = GetDeviceCaps(dc, 10)
        bmap = CreateCompatibleBitmap(dc, fw, fh)
        bmapold = SelectObject(memdc, bmap)
        ' A plain copy of the screen pixels.
        retval = BitBlt(memdc, 0, 0, fw, fh, dc, 0, 0, SRCCOPY)

        ' The bitmap is selected back out of the memory DC before the DCs are deleted and before
        ' it is wrapped in a Bitmap.
        bmap = SelectObject(memdc, bmapold)

        retval = DeleteDC(dc)
        retval = DeleteDC(memdc)

        ' Load the captured bitmap into a new image
        bmp = System.Drawing.Image.FromHbitmap(New System.IntPtr(bmap))

        ' Delete the GDI bitmap after the new image is made
        DeleteObject(bmap)
    End Sub

    ' Function which crops image to region and displays it

    Public Sub doCrop(ByVal worked As Boolean)
        Console.WriteLine("docrop")
        Dim b As Bitmap
        Dim g As Graphics
        Dim x = selectedRegion.left
        Dim y = selectedRegion.top
        ' The region is taken to be in the same pixel coordinates as the full-screen capture in
        ' bmp.
        Dim w = selectedRegion.right - selectedRegion.left
        Dim h = selectedRegion.bottom - selectedRegion.top

        ' This region will be used to clone the image from the screen shot
        Dim sourceRegion As Rectangle
        Dim cropRect As Rectangle

        Try
            sourceRegion = New Rectangle(x, y, w, h)

            ' A zero or inverted region makes this constructor throw, and the catch shows the
            ' hidden form again with an error instead of a preview.
            b = New Bitmap(sourceRegion.Width, sourceRegion.Height, bmp.PixelFormat)
            g = Graphics.FromImage(b)

            cropRect = New Rectangle(0, 0, w, h)

            ' Draw the image onto the new image at 0,0
            g.DrawImage(bmp, cropRect, sourceRegion.X, sourceRegion.Y, sourceRegion.Width, sourceRegion.Height, GraphicsUnit.Pixel)
            g.Dispose()

            bmp = b
            imagePreviewShow(True)
        Catch ex As Exception
            form1.Show()
            displayError("snapshot_error", "UNKNOWN")
            Return
        End Try

    End Sub

    Public Sub capturePointedWindow(ByVal worked As Boolean)
        Dim rect As ProjectionTools.RECT2
        GetWindowRect(ProjectionTools.pointedWindowHwnd, rect)
        ' The form is hidden before the capture starts so it is not in the image.
        form1.Hide()

        selectedRegion = rect
        ' The handler must be registered before the capture starts, because endCaptureScreen
        ' raises the ready event that runs doCrop.
        PrEvents.designCaptureScreenReadyHandler(New PrEvents.CaptureScreenReadyEventHandler(AddressOf doCrop))
        If Not (beginCaptureScreen()) Then
            form1.Show()
            displayError("snapshot_error", "UNKNOWN")
        End If
    End Sub

    ' Do screenshot

    Public Function beginCaptureScreen() As Boolean
        ' The pause gives a window hidden just before the key press, such as form1, time to leave
        ' the screen.
        Thread.Sleep(200)
        Try
            ' The previous clipboard contents are saved here and put back in endCaptureScreen.
            oldImageData = Clipboard.GetDataObject

            SendKeys.Send("^{PRTSC}") ' Ctrl + Print Screen instead of Alt + PrtScn, as some apps wouldn't block out the taskbar otherwise.

            Application.DoEvents()
            ' Look where Application.DoEvents() comes in the accepted answer here: http://stackoverflow.com/questions/5739031/c-sharp-screenshot-ctrlprtscreen-is-not-what-it-appears
            callLater(New EventHandler(AddressOf endCaptureScreen), 500)
        Catch ex As Exception
            ' On failure endCaptureScreen is not scheduled, so no ready event fires. The caller
            ' must handle False itself.
            Return False
        End Try
        Return True
    End Function

    Public Sub endCaptureScreen(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        ' Now do stuff with the image
        imageData = Clipboard.GetDataObject

        ' If no bitmap arrived, bmp keeps the previous capture and the ready event still fires.
        If imageData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then
            bmp = CType(imageData.GetData(GetType(System.Drawing.Bitmap)), System.Drawing.Bitmap)
        End If

        Clipboard.SetDataObject(0)

        ' Restore the clipboard with the old data
        Try
            Clipboard.SetDataObject(oldImageData)
        Catch ex As Exception
            ' Must've failed to restore the clipboard, not important, oh well :)

        End Try
        PrEvents.raiseCaptureScreenReady(True)
    End Sub

    Dim imageData As System.Windows.Forms.IDataObject
    Dim oldImageData As System.Windows.Forms.IDataObject
    ''' <summary>
    ''' These hold the primary display size from the last CapturePrimaryScreen call.
    ''' </summary>
    Dim fw As Integer
    Dim fh As Integer

    Public Sub uploadBmpToServer()
        Dim snapshotName As String = form1.captureFilename.Text & ".jpg"
        checkFolder("snapshots")
        Dim path As String = baseDir & "snapshots/" & snapshotName
        ' The JPEG is kept under baseDir\snapshots, and a repeated name overwrites the earlier
        ' file.
        bmp.Save(path, ImageFormat.Jpeg)
        Dim sendFilesize As Integer = FileLen(path)
        Dim myWebClient As New System.Net.WebClient()
        Dim myQueryStringCollection As System.Collections.Specialized.NameValueCollection
        ' The URL to which the file is uploaded.

        Dim address As String = "http://" & Preferences.uploadServerIP & "/sharedfolders/upload_file.php"
        ' Add a few query string parameters to parameterize the request.
        ' One of these parameters is passed to the server where it used to
        ' specify a destination for the file being uploaded.
        myQueryStringCollection = New System.Collections.Specialized.NameValueCollection()
        myQueryStringCollection.Add("room", Preferences.roomID)
        myQueryStringCollection.Add("filename", snapshotName)
        myQueryStringCollection.Add("private", IIf(form1.privateCheckbox.Checked, "1", "0"))
        myWebClient.QueryString = myQueryStringCollection
        ' Upload the file to the server. A server that cannot be reached gives no answer, which is
        ' reported below like a refusal.
        Dim responseArray As Byte() = {}
        Try
            responseArray = myWebClient.UploadFile(address, "POST", path)
        Catch ex As System.Net.WebException
        End Try
        Console.WriteLine("Response Received.The contents of the file uploaded are: " & vbCr & "{0}", System.Text.Encoding.ASCII.GetString(responseArray))
        Dim responseAsString As String = System.Text.Encoding.ASCII.GetString(responseArray)
        ' Decode the Response.
        ' Status ;Filename

        If (responseAsString.StartsWith("1")) Then
            setUploadProps("File Sent", Color.DarkGreen)
            addLog("file sent")

            ' The counter advances only after a successful upload, so a failed upload reuses the
            ' same name.
            If (Preferences.doAutoName) Then
                Preferences.autoNameCounter = Preferences.autoNameCounter + 1
            End If

            announceFileUploaded(snapshotName, sendFilesize, form1.privateCheckbox.Checked)
            setCaptureSettings(Preferences.autoName, Preferences.autoNameCounter, Preferences.capturePrimaryOnly, Preferences.doAutoName, Preferences.uploadImmediately)

        Else
            resetUploadButton()
            displayError("snapshot_error", "UPLOAD_IMAGE")
        End If

    End Sub
    Public uploadingAvailable As Boolean = True

    Public Sub setUploadProps(ByVal txt As String, ByVal c As Color)
        form1.uploadButton.Text = txt
        form1.uploadButton.ForeColor = c
        ' Refresh repaints at once, because the upload blocks the UI thread until the server
        ' replies.
        form1.uploadButton.Refresh()
    End Sub
    Public Sub resetUploadButton()
        setUploadProps("Upload", Color.FromArgb(64, 64, 64))
        uploadingAvailable = True
    End Sub

End Module
