Module Tools
    Declare Function SetForegroundWindow Lib "user32" (ByVal hWnd As IntPtr) As Boolean

    Declare Function ScreenToClient Lib "user32" (ByVal hWnd As IntPtr, ByVal lpPoint As POINT) As Boolean

    Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As IntPtr, ByVal lpdwProcessId As IntPtr) As Integer

    Declare Function AttachThreadInput Lib "user32" (ByVal idAttach As Integer, ByVal idAttachTo As Integer, ByVal fAttach As Boolean) As Boolean

    Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Long, ByVal nIndex As Long, ByVal dwNewLong As Long) As Long
    Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As Long, ByVal hwnd As Long, ByVal msg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
    Declare Function SetCursor Lib "user32" Alias "SetCursor" (ByVal hCursor As IntPtr) As Long
    Declare Function FindWindow Lib "user32" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpWindowName As String) As IntPtr
    Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Long, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Long
    Declare Function SetCapture Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
    Declare Function ReleaseCapture Lib "user32" () As Long
    Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Long) As Long
    Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As Long, ByVal lpClassName As String, ByVal nMaxCount As Long) As Long
    Declare Function GetCursorPos Lib "User32" (ByRef lpPoint As POINT) As Boolean                                                                  'Returns the coordinates in pixels of the mouse cursor
    Declare Function WindowFromPoint Lib "user32.dll" (ByVal pt As POINT) As IntPtr
    Declare Function GetWindowDC Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
    Declare Function CreateDC Lib "gdi32" Alias "CreateDCA" (ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As String) As IntPtr
    Declare Function DeleteDC Lib "GDI32" (ByVal hDC As IntPtr) As IntPtr
    Declare Function EnumWindows Lib "user32" (ByVal lpEnumFunc As EnumDelegate, ByVal lparam As IntPtr) As Boolean
    Declare Function EnumDesktopWindows Lib "user32" (ByVal hDesktop As IntPtr, ByVal lpEnumFunc As EnumDelegate, ByVal lparam As IntPtr) As Boolean

    Public Delegate Function EnumDelegate(ByVal hwnd As IntPtr, ByVal lParam As IntPtr) As Boolean

    Public Const myVersion As String = "4401"

    Public Const HWND_TOPMOST As Integer = -1
    Public Const hWnd_NOTOPMOST = -2
    Private Const SWP_DRAWFRAME As Integer = 32
    Public Const SWP_NOMOVE As Integer = 2
    Public Const SWP_NOSIZE As Integer = 1
    Public Const TOPMOST_FLAGS As Integer = 3

    Declare Auto Function GetWindowLong Lib "user32.dll" Alias "GetWindowLong" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Long
    Declare Function DwmEnableComposition Lib "dwmapi.dll" (ByVal enable As Boolean) As Integer
    Declare Function InvalidateRect Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpRect As IntPtr, ByVal bErase As Boolean) As Boolean
    Declare Auto Function UpdateWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Declare Auto Function RedrawWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lprcUpdate As IntPtr, ByVal hrgnUpdate As IntPtr, ByVal flags As Integer) As Boolean
    Declare Auto Function SetBkMode Lib "gdi32.dll" (ByVal hdc As Integer, ByVal iBkMode As Integer) As Integer
    Declare Auto Function SetBkColor Lib "gdi32.dll" (ByVal hdc As Integer, ByVal crColor As Integer) As Integer
    Declare Function IsIconic Lib "user32" (ByVal hWnd As IntPtr) As Boolean

    Public Const WS_VISIBLE = &H10000000
    Public Const GWL_STYLE = -16
    Public Const WS_CAPTION = &HC00000
    Public Const WS_THICKFRAME = &H40000
    Public Const DRAWING_MENU_HEIGHT = &H1C

    Public TESTING = False

    Public desktopHwnd As IntPtr
    Public SCHWND As IntPtr

    Public Const GWL_WNDPROC = (-4)
    Public Const WM_USER = &H400
    Public Const WM_CLOSE = &H10

    Private Const R2_MERGEPENNOT = 14

    'Constant that is used to loop through all windows.
    Public Const GW_HWNDNEXT = 2

    Private Const NULLREGION = 1
    Public Const WM_MOUSEMOVE As Integer = &H200
    Public Const WM_LBUTTONDOWN As Integer = &H201
    Public Const WM_LBUTTONUP As Integer = &H202

    Public Const SND_ASYNC = &H1
    Public Const SND_FILENAME = &H20000
    Public Const SND_SYNC = &H0
    Public Const SND_NODEFAULT = &H2
    Public Const SND_LOOP = &H8
    Public Const SND_NOSTOP = &H10
    Public Const SND_NOWAIT = &H2000

    Public Const NT_SHOWING = 0
    Public Const NT_NOTIFYING = 1
    Public Const NT_CONNECTING = 2

    Public Const RDW_INVALIDATE As Integer = 1
    Public Const RDW_ERASE As Integer = 4
    Public Const RDW_ALLCHILDREN As Integer = 128
    Public Const RDW_UPDATENOW As Integer = 256
    Public Const RDW_ERASENOW As Integer = 512
    Public Const RDW_FRAME As Integer = 1024

    Public Const TRANSPARENT As Integer = 1
    Public Const OPAQUE As Integer = 2

    Public Const OCR_NORMAL As Integer = 32512
    Public Declare Function GetWindowRect Lib "user32" Alias "GetWindowRect" (ByVal hwnd As IntPtr, ByRef lpRect As ProjectionTools.RECT2) As Long
    Public Declare Function GetWindowPlacement Lib "user32" Alias "GetWindowPlacement" (ByVal hwnd As IntPtr, ByRef lpRect As WINDOWPLACEMENT) As Boolean
    Public Declare Function DeleteObject Lib "gdi32" Alias "DeleteObject" (ByVal hObject As Long) As Long
    Public Declare Function ReleaseDC Lib "user32" Alias "ReleaseDC" (ByVal hwnd As IntPtr, ByVal hdc As Long) As Long
    Declare Function IsChild Lib "user32.dll" (ByVal hWndParent As IntPtr, ByVal hwnd As IntPtr) As Boolean
    Declare Function GetParent Lib "user32" (ByVal hwnd As IntPtr) As IntPtr
    Declare Function GetNextWindow Lib "user32" Alias "GetWindow" (ByVal hwnd As IntPtr, ByVal wFlag As Long) As IntPtr

    Declare Auto Function ShowWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal nCmdShow As Long) As Long

    Public Structure POINT
        Public x As Integer
        Public y As Integer
    End Structure

    Public Structure WINDOWPLACEMENT
        Public length As Integer
        Public flags As Integer
        Public showCmd As Integer
        Public minPosition As POINT
        Public maxPosition As POINT
        Public normalPosition As ProjectionTools.RECT2
    End Structure

    Public Const CAPS1 = 94
    'Constants for drawing methods
    Public Const C1_TRANSPARENT = 1
    Public Const SRCCOPY = &HCC0020
    Public Const SRCAND = &H8800C6

    Public Const SRCINVERT = &H660046

    'Constants used with selecting the window and with the contour window behaviour
    Public Const CONTOUR_SELECTING As Integer = 0
    Public Const CONTOUR_PROJECTING As Integer = 1

    Public Const SW_RESTORE = 9
    Public Const SW_MINIMIZE = 6
    Public Const SW_SHOW = 5


    Public Const WM_MINIMIZE = &H20000000

    Public originalMouseCursor As IntPtr = IntPtr.Zero

    Dim settingsLoaded As Boolean = False


    Declare Function LoadCursorFromFile Lib "user32" Alias "LoadCursorFromFileA" (ByVal lpFileName As String) As IntPtr
    Declare Function SetSystemCursor Lib "user32" (ByVal hcur As IntPtr, ByVal id As Long) As Long

    Declare Function GetCursor Lib "user32" () As IntPtr
    Declare Function CopyIcon Lib "user32" (ByVal hcur As IntPtr) As IntPtr

    Public projectedWindowIsTopMost As Boolean = False
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As IntPtr, ByVal Y As IntPtr, ByVal cX As IntPtr, ByVal cY As IntPtr, ByVal wFlags As IntPtr) As Boolean
    Declare Function GetDesktopWindow Lib "user32" () As IntPtr

    Public drawingMode As Boolean = False


    'Checks if a filename has illegal characters.
    Public Function FilenameHasIllegalCharacters(ByVal strFilename As String) As Boolean
        ' An empty name returns False. Control characters are not checked.
        If InStr(strFilename, "\") > 0 Then
            Return True
        End If
        If InStr(strFilename, "/") > 0 Then
            Return True
        End If
        If InStr(strFilename, ":") > 0 Then
            Return True
        End If
        If InStr(strFilename, "*") > 0 Then
            Return True
        End If
        If InStr(strFilename, "?") > 0 Then
            Return True
        End If
        If InStr(strFilename, "<") > 0 Then
            Return True
        End If
        If InStr(strFilename, ">") > 0 Then
            Return True
        End If
        If InStr(strFilename, "|") > 0 Then
            Return True
        End If
        If InStr(strFilename, ControlChars.Quote) > 0 Then
            Return True
        End If

        'All good!
        Return False
    End Function

    ''' <summary>
    ''' Settings and program files live under Program Files, and the log lives under the common
    ''' application data folder.
    ''' </summary>
    Public baseDir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "/dalraFen/projector/"
    Public logDir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/dalraFen/projector/"

    Public myLogForm As LogForm
    Public myProjectingContourForm As ContourForm
    Public myDraftingContourForm As ContourForm
    Public myDrawingForm As DrawingForm
    Public myRegionSelector As RegionSelector

    'The region form (referenced so that we can hide it if the small window changes)
    Public frmRegion As RegionForm

    ''' <summary>
    ''' These images load when the module is first used. A missing file under graphics makes that
    ''' first use throw.
    ''' </summary>
    Public region2Pic As Image = Image.FromFile(baseDir & "graphics/selection2.ico")
    Public region1Pic As Image = Image.FromFile(baseDir & "graphics/selection1.ico")

    Public fullscreen2Pic As Image = Image.FromFile(baseDir & "graphics/fullscreen2.ico")
    Public fullscreen1Pic As Image = Image.FromFile(baseDir & "graphics/fullscreen1.ico")

    Public list2Pic As Image = Image.FromFile(baseDir & "graphics/list2.ico")
    Public list1Pic As Image = Image.FromFile(baseDir & "graphics/list1.ico")

    Public penPic As Image = Image.FromFile(baseDir & "graphics/pen.ico")
    Public noPenPic As Image = Image.FromFile(baseDir & "graphics/penoff.ico")

    Public wand2Pic As Image = Image.FromFile(baseDir & "graphics/mWand2.ico")
    Public wand1Pic As Image = Image.FromFile(baseDir & "graphics/mWand.ico")

    Public originalScreenSaverState As Integer = -1

    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As Integer, ByVal fuWinIni As Integer) As Long
    Private Const SPI_SETSCREENSAVEACTIVE = 17
    Private Const SPI_GETSCREENSAVEACTIVE = 16

    Public resizeTimer As System.Windows.Forms.Timer

    Public firstTime As Boolean = True
    Public selectedRegion As ProjectionTools.RECT2

    Private Const configFileName As String = "config.txt"
    Public ShowOnlyVisibleWindowsInList As Boolean

    Private Class Setting
        Public name As String
        Public value As String
    End Class

    Dim settings As New Collection

    Public form1 As MainForm    'Reference to form 1, so that it can be accessed from everywhere 
    Public mySettingsCapt As SettingsCapt   'Reference to the settings window (its not a good idea to show this one inside the projector)

    Public applications As ArrayList    'Reference to the array that holds the windows we can select (used to gain focus over windows and to control over visibility)
    Public myHwnd As IntPtr             'Reference to the projector main window
    Public contourHwnd As IntPtr        'Reference to the projector contour window

    ''' <summary>
    ''' Walks the z-order down from the projector window and returns the last handle before
    ''' GetNextWindow yields zero, which is the bottom-most top-level window. If myHwnd is zero the
    ''' loop never runs and IntPtr.Zero is returned.
    ''' </summary>
    Public Function GetEntireDesktopHwnd() As IntPtr
        'Gets the last window that follows the projector in the z-order
        Dim hw As IntPtr = myHwnd
        Dim prevHW As IntPtr
        While Not hw.Equals(IntPtr.Zero)
            prevHW = hw
            hw = GetNextWindow(hw, GW_HWNDNEXT)
        End While
        Return prevHW
    End Function

    'Creates a versionText using better formatting for the version number
    Public versionText As String
    Public Sub createVersionText()
        Dim versionAsText As String

        For i As Integer = 1 To Len(myVersion)
            If i > 1 Then
                versionAsText = versionAsText & "."
            End If
            versionAsText = versionAsText & Mid(myVersion, i, 1)
        Next

        versionText = "version " & versionAsText
    End Sub

    'Calls an url, waits for a response and returns the result
    Public Function callURL(ByVal URL As String) As String
        Dim request As System.Net.HttpWebRequest
        Dim response As System.Net.HttpWebResponse = Nothing

        Try
            request = System.Net.WebRequest.Create(URL)
            ' Redirects are followed, and a request that takes longer than 3000 ms fails through
            ' the WebException branch.
            request.AllowAutoRedirect = True
            request.Timeout = 3000

            Dim responseText As String

            Try
                response = request.GetResponse()

                ' GetResponse throws WebException for HTTP error statuses, so "-1" is only
                ' returned for a non-error status other than 200. Callers must handle both the
                ' "-1" text and an exception.
                If response.StatusCode = Net.HttpStatusCode.OK Then
                    Dim responseStream As System.IO.Stream = response.GetResponseStream()
                    Dim responseEncoding As System.Text.Encoding = System.Text.Encoding.UTF8
                    Dim responseStreamReader As New System.IO.StreamReader(responseStream, responseEncoding)
                    responseText = responseStreamReader.ReadToEnd()

                    Return responseText

                Else
                    Return "-1"
                End If

            Catch OEx As Net.WebException
                Throw New Exception("Unable to execute URL.", OEx)
            Finally
                If Not IsNothing(response) Then
                    response.Close()
                End If
            End Try

        Catch ex As Exception
            ' A WebException is wrapped here as well as in the inner catch, so the original error
            ' sits two InnerException levels down.
            Throw New Exception("Unable to execute URL.", ex)
        End Try

    End Function

    Declare Auto Function SendMessage Lib "user32" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    'Removes a setting and saves the remaining settings
    Public Function removeSetting(ByVal n As String) As Boolean
        ' Remove throws when no setting has that key, which gives False. The file is rewritten
        ' either way.
        Dim result As Boolean = True
        Try
            settings.Remove(n)
        Catch ex As Exception
            result = False
        End Try
        saveSettings()
        Return result
    End Function

    'Saves all the settings to the config.txt file
    Private Function saveSettings() As Boolean

        'save the settings
        Dim t As String = ""
        ' Settings are written as name=value pairs joined by "&", for example "a=1&b=2". Nothing
        ' is escaped, so names and values must not contain "&" or "=". An empty collection writes
        ' an empty file.
        Dim s As Tools.Setting
        ' Collection indexes start at 1.
        For i = 1 To settings.Count
            s = settings.Item(i)
            If t <> "" Then
                t = t & "&"
            End If
            t = t & s.name & "=" & s.value
        Next
        saveSettings = createFile(configFileName, t)

    End Function

    Public Sub screenSaver(ByVal Active As Boolean)
        Dim lngReturn As Long
        Dim intValue As Integer

        'Store the original screen saver mode state
        'So that we can set it back to that state when quitting
        If originalScreenSaverState = -1 Then
            lngReturn = SystemParametersInfo(SPI_GETSCREENSAVEACTIVE, 0&, originalScreenSaverState, 0&)
            'Case Timer on screen its enabled but no screen saver selected in monitor properties
            If lngReturn = 0 Then
                ' A failed query is treated as "not active", which means this module never changes
                ' the screen saver setting.
                originalScreenSaverState = 0
            End If
        End If

        'if was enabled originally (and returned 1 == enabled)
        If originalScreenSaverState = 1 Then
            'Set screen saver active = False
            'Note: Use of the Public const in the declaration did not cause screen saving to be disabled
            lngReturn = SystemParametersInfo(SPI_SETSCREENSAVEACTIVE, IIf(Active, 1, 0), intValue, 0&)
        End If

    End Sub


    'Checks if a file exists
    Public Function checkFileExists(ByVal fn As String) As Boolean
        checkFileExists = System.IO.File.Exists(fn)
    End Function

    'Writes something to the log
    Public Sub addLog(ByVal st As String)
        Dim fName As String = logDir & "projectorInterfaceLog.txt"

        Dim sDate As DateTime = DateTime.Now

        Dim log = sDate & " : " & st

        ' Log file errors are swallowed so logging can never break the caller. Each call opens,
        ' appends and closes the file.
        Try
            Dim objWriter As System.IO.TextWriter = System.IO.File.AppendText(fName)
            objWriter.WriteLine(log)
            objWriter.Flush()
            objWriter.Close()
        Catch ex As Exception

        End Try


        ' Newest entries go to the top of the log window. If myLogForm is not created yet, the
        ' exception is ignored.
        Try
            'add to the log window
            myLogForm.output.Text = log & vbCrLf & myLogForm.output.Text
        Catch ex As Exception

        End Try
    End Sub

    'Creates or overwrites the specified file.
    Public Function createFile(ByVal fname As String, ByVal text As String) As Boolean
        'save file
        Try
            ' The path is relative to baseDir, and an existing file is overwritten. Any IO
            ' failure, such as missing write rights, returns False.
            Dim objWriter As System.IO.TextWriter = System.IO.File.CreateText(baseDir & fname)
            objWriter.Write(text)
            objWriter.Flush()
            objWriter.Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    'Handles the messages sent to the projector window
    Public Function MyWndProc(ByVal m As Message) As Long

        Dim wParam, lParam As String

        wParam = m.WParam.ToString
        lParam = m.LParam.ToString

        ' When closingOldProj is set, this close message is absorbed once by clearing the flag.
        ' Otherwise it closes the projection and all forms.
        If m.Msg = WM_USER + 1 Then
            If Not ProjectionTools.closingOldProj Then
                ProjectionTools.closeOP(Nothing, Nothing)
                form1.closeAll(Nothing, Nothing)

            Else
                ProjectionTools.closingOldProj = False
            End If

            'Failed to connect
        ElseIf m.Msg = WM_USER + 3 Then
            System.Console.WriteLine("msg from VNC :  Failed to connect to ISProjector")
            addLog(" **** received WM_USER+3 - failed to connect to ISProjector wp=" & wParam)

        ElseIf m.Msg = WM_USER + 4 Then
            System.Console.WriteLine("msg from VNC : WM_USER + 4")
            addLog("msg from VNC : WM_USER + 4")

            'comes from VNC when focus is lost
        ElseIf m.Msg = WM_USER + 6 Then
            System.Console.WriteLine("msg from VNC : Out of focus")
            If Preferences.useInternalProjector Then
                FlashModule.sendNotification("PROJECTION_SUSPENDED")
            Else
                setNotification(True, "Projection suspended - window not in focus", Tools.NT_NOTIFYING)
            End If

            'comes from VNC when focus is back
        ElseIf m.Msg = WM_USER + 7 Then
            System.Console.WriteLine("msg from VNC : Back in focus")
            If Preferences.useInternalProjector Then
                FlashModule.sendNotification("PROJECTED_AREA_TITLE")
            Else
                setNotification(True, ProjectionTools.projectedAreaTitle, Tools.NT_SHOWING)
            End If

            'msg to inform that the driver is not being used (so new users can try to connect)
        ElseIf m.Msg = WM_USER + 8 Then
            ProjectionTools.driverIsBeingUsed = False

            'comes VNC when projected window is resized
        ElseIf m.Msg = WM_USER + 9 Then
            If ProjectionTools.projectFS = ProjectionTools.PRFS_NONE Then
                System.Console.WriteLine("msg from VNC : resized")
                projectedWindowModified(True)
            End If

            'comes VNC when projected window is moved
        ElseIf m.Msg = WM_USER + 10 Then
            If ProjectionTools.projectFS = ProjectionTools.PRFS_NONE Then
                System.Console.WriteLine("msg from VNC : moved")
                projectedWindowModified(False)
            End If

            'comes from flash when it is ready to receive the projected window info
        ElseIf m.Msg = WM_USER + 11 Then
            FlashModule.red5OPReady()
        ElseIf m.Msg = Tools.WM_LBUTTONUP Then
            onWandMouseUp()
        ElseIf m.Msg = Tools.WM_MOUSEMOVE Then
            onWandMouseMove()

        End If

    End Function

    Public Sub projectedWindowModified(ByVal resized As Boolean)
        'Process the resized event of the window, waiting for it to be stable before using it.
        If resized Then
            'Pause renegocia
            FlashModule.red5ReprojectingWindow_Pause()

            ' The Tick handler is attached only when the timer is created, so repeated resizes
            ' never stack handlers.
            If resizeTimer Is Nothing Then
                resizeTimer = New System.Windows.Forms.Timer
                AddHandler resizeTimer.Tick, AddressOf notifyProjectedWindowResized
            End If
            resizeTimer.Stop()
            resizeTimer.Interval = 1000
            resizeTimer.Enabled = True
            resizeTimer.Start()

        Else

            'redraw the contour around the moved window
            ProjectionTools.redrawProjectingContour()

        End If

    End Sub

    Sub notifyProjectedWindowResized(Optional ByVal sender As Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
        'Inform flash about the new size
        addLog("Projected window resized")
        ' The timer is stopped first so it fires once per burst instead of every second.
        resizeTimer.Stop()

        ProjectionTools.redrawProjectingContour()
        ' The size is taken from selectedRegion after the contour redraw. For example, left 100
        ' and right 900 give a width of 800.
        Dim newWidth As Integer = selectedRegion.right - selectedRegion.left
        Dim newHeight As Integer = selectedRegion.bottom - selectedRegion.top
        FlashModule.red5ProjectedWindowResized(newWidth, newHeight)
        FlashModule.red5ReprojectingWindow_Resume()
        System.Console.WriteLine("sending to flash : resized")

    End Sub

    Sub DrawFrameAroundWindow()
        Dim rectWindow3 As ProjectionTools.RECT2 = New ProjectionTools.RECT2
        GetWindowRect(ProjectionTools.pointedWindowHwnd, rectWindow3)
        myDraftingContourForm.resizeWindow(rectWindow3.left, rectWindow3.top, rectWindow3.right - rectWindow3.left, rectWindow3.bottom - rectWindow3.top)
        myDraftingContourForm.draw()
    End Sub

    Public Sub onWandMouseDown()
        myDraftingContourForm.Show()
        myDraftingContourForm.resetPen(CONTOUR_SELECTING)


        ' Capture sends every mouse message to the projector window even while the cursor is over
        ' other windows.
        SetCapture(myHwnd)
        SetCursor(ProjectionTools.hCursor)
        ProjectionTools.mouseIsDown = True

    End Sub

    'While the wand is held, outlines the window under the cursor, which becomes the pointed window
    Public Sub onWandMouseMove()
        If Not ProjectionTools.mouseIsDown Then Return
        GetCursorPos(ProjectionTools.mousePT)
        Dim targetHwnd As IntPtr = WindowFromPoint(ProjectionTools.mousePT)
        If Not pointingAtMyself(targetHwnd) Then
            ProjectionTools.pointedWindowHwnd = targetHwnd
            DrawFrameAroundWindow()
        End If
    End Sub

    'The room ended or the user confirmed closing while projecting: stop, then close once the current close attempt has returned
    Public Sub prepareToEnd()
        ProjectionTools.endIt = True
        ProjectionTools.endingProgram = True
        ProjectionTools.stopProjectionHelper()
        callLater(AddressOf form1.closeAll, 100)
    End Sub

    Private Function pointingAtMyself(ByVal targetHwnd As IntPtr) As Boolean
        ' Or evaluates all four checks. It covers both the projector and contour windows and any
        ' of their children.
        Return IsChild(myHwnd, targetHwnd) Or targetHwnd.Equals(myHwnd) Or IsChild(contourHwnd, targetHwnd) Or targetHwnd.Equals(contourHwnd)
    End Function

    Public Sub onWandMouseUp()
        'Hides the contour window
        myDraftingContourForm.hideNow()

        'Keep the pointedWindowHwnd untill a new window is put on the pointer.This allows the projection of a window that disapeared by mistake

        If ProjectionTools.mouseIsDown And Not ProjectionTools.pointedWindowHwnd.ToInt32 = 0 Then
            PrEvents.raiseSelectedWindowReady(True)
        End If
        ReleaseCapture()
        ProjectionTools.mouseIsDown = False


    End Sub

    Public Sub openBrowserAt(ByVal uri As String)
        ' Process.Start hands the URI to the shell's default handler.
        System.Diagnostics.Process.Start(uri)
    End Sub

    'Shows or hides the pen button on screen
    Public Sub showPenButton(Optional ByVal showIt As Boolean = True)
        ' With noPenOnProjectedArea the pen button lives on the main form. Otherwise it lives in
        ' the projecting contour.
        If Preferences.noPenOnProjectedArea Then
            form1.penButton.Visible = showIt
        Else
            myProjectingContourForm.penBox.Visible = showIt
        End If
    End Sub

    Public Sub checkFolder(ByVal fn As String)
        Dim folder As String = baseDir & fn
        ' CreateDirectory also creates any missing parent folders under baseDir.
        If Not System.IO.Directory.Exists(folder) Then
            System.IO.Directory.CreateDirectory(folder)
        End If
    End Sub

    Public Sub bringUp(ByVal frm As Form)
        frm.Show()
        ' Switching TopMost on and back off lifts the form above other windows without leaving it
        ' topmost. SW_RESTORE also restores it from the minimized state.
        frm.TopMost = True
        ShowWindow(frm.Handle, SW_RESTORE)
        frm.TopMost = False
    End Sub

    Public Sub setNotification(ByVal showIt As Boolean, Optional ByVal text As String = "", Optional ByVal type As Integer = NT_NOTIFYING)

        ' Only NT_SHOWING gets the "Showing: " prefix. The stop button is shown only with the
        ' external projector and for NT_SHOWING or NT_CONNECTING.
        form1.notificationLabel.Text = IIf(type = NT_SHOWING, "Showing: ", "") & text
        form1.notificationLabel.Visible = showIt
        form1.stopProjectionButton.Visible = (Not Preferences.useInternalProjector And (type = NT_SHOWING Or type = NT_CONNECTING))

    End Sub

    'Runs a function after a few miliseconds
    Public Function callLater(ByVal func As System.EventHandler, ByVal delay As Long) As Timer
        Dim t As New Timer
        ' removeTimer is attached before func, so the timer is stopped and disposed before func
        ' runs. The callback fires once and the returned timer cannot be reused. The delay is in
        ' milliseconds and must be at least 1, or Timer.Interval throws.
        AddHandler t.Tick, AddressOf removeTimer
        AddHandler t.Tick, func
        t.Interval = delay
        t.Enabled = True
        t.Start()
        Return t
    End Function

    Public Sub removeTimer(ByVal sender As Object, ByVal e As System.EventArgs)
        'When called, this function disposes of the timer.
        Dim t As Timer = DirectCast(sender, Timer)
        t.Stop()
        t.Dispose()
    End Sub

    Public Sub beginFindingSCHWND()
        'Basically search the desktop for the SC window
        ' This also refreshes ShowOnlyVisibleWindowsInList from the preferences as a side effect.
        ShowOnlyVisibleWindowsInList = Preferences.ShowOnlyVisibleWindowsInList
        EnumDesktopWindows(IntPtr.Zero, New EnumDelegate(AddressOf checkIfWindowIsSC), IntPtr.Zero)

    End Sub

    'Checks if a window is the SC. Used on the EnumWindows method
    Public Function checkIfWindowIsSC(ByVal hwnd As IntPtr, ByVal lParam As IntPtr) As Boolean

        Dim result As Long
        result = GetWindowLong(hwnd, GWL_STYLE)

        ' Only visible windows with any title bar style bit are considered.
        If (result And WS_VISIBLE) AndAlso (result And WS_CAPTION) Then

            Dim strWindowTitle As String = Space(255)

            GetWindowText(hwnd, strWindowTitle, 255)
            strWindowTitle = Trim(strWindowTitle)

            ' A match needs a title longer than one character that contains roomName, compared
            ' case-sensitively. Returning False stops the enumeration at the first match. If
            ' nothing matches, SCHWND keeps its previous value.
            If Not hwnd.Equals(myHwnd) And strWindowTitle.Length > 1 And Not strWindowTitle.IndexOf(Preferences.roomName) = -1 Then
                SCHWND = hwnd
                Return False
            End If
        End If

        ' Returning True continues the enumeration.
        Return True

    End Function

    Public domainName As String

    Public Sub displayError(ByVal type As String, ByVal msg As String)
        'Displays an error message on the screen, telling what happened
        If Preferences.useInternalProjector Then
            addLog("Sending error message to flash")
            FlashModule.sendError(type, msg)
        Else


            System.Windows.Forms.MessageBox.Show(msg, type)
        End If

    End Sub

End Module
