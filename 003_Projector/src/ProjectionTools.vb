' Picks what to project and records it in module-wide state: a pointed window, a drafted region,
' one monitor or the whole virtual desktop. That state is projectFS, pointedWindowHwnd, monX/monY,
' selectedRegion and projectedAreaTitle. initProjection then reads this state. It posts WM_CLOSE
' to any running tray window, sizes and draws the projecting contour, and then either launches the
' external engine through startOP or, when already projecting, pauses and later calls
' restartProjection. restartProjection posts the target to the tray window, or launches the engine
' if that window cannot be found. projectionStarted sets projecting to True, and
' stopProjectionHelper with resetAfterProjectionStopped clears it again. The target fields must be
' set before initProjection runs, because everything after it reads them.
Imports Projector.Preferences
Module ProjectionTools
    ''' <summary>
    ''' Modes for projectFS. NONE targets one window handle (which may be the drafting form), and
    ''' MONITOR targets the monitor given by the point monX,monY. startOP handles PRIMARY and FULL
    ''' alike.
    ''' </summary>
    Public Const PRFS_NONE As Integer = 0
    Public Const PRFS_MONITOR As Integer = 1
    Public Const PRFS_PRIMARY As Integer = 2
    Public Const PRFS_FULL As Integer = 3

    Public oldWndProc As Long
    Public mousePT As POINT
    Public hCursor As IntPtr
    ''' <summary>
    ''' Hold -1 when no monitor is targeted. Otherwise they hold a point inside the target monitor,
    ''' taken either from its bounds or from the mouse position.
    ''' </summary>
    Public monX, monY As Long
    Public tryingToConnect, tryingToConnectInterval, maxTryingToConnect As Long
    Public projectedAreaTitle, title As String
    Public pointedWindowHwnd As IntPtr
    Public endingProgram, doResetProjection, endIt, removeLabel As Boolean

    Public imageServerIPs As String

    Public Structure RECT2
        Dim left, top, right, bottom As Integer
    End Structure

    ''' <summary>
    ''' projecting decides whether initProjection starts the engine or restarts it, and
    ''' stopProjectionHelper does nothing while it is False.
    ''' </summary>
    Public loggedin, projecting, mouseIsDown, removingOldOP, closingOldProj As Boolean
    Public numImageServerConnections As Integer
    Public recordingPath As String
    Public anotherPresenterProjected As Boolean = False

    Public projectFS As Integer
    Public timerMon As Timer
    Public monitors() As MonitorInfo
    Public driverIsBeingUsed As Boolean = True

    ''' <summary>
    ''' Has the sender/EventArgs signature so it can be wired to events. It discards both arguments.
    ''' </summary>
    Public Sub projectPointedWindow_helper(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        projectPointedWindow()
    End Sub
    ''' <summary>
    ''' worked is not read. The Boolean parameter lets this method match SelectedWindowReady's
    ''' handler signature.
    ''' </summary>
    Public Sub projectPointedWindow(Optional ByVal worked As Boolean = True)
        projectFS = PRFS_NONE
        ' The drafting form's handle stands for a drawn region, which is projected by that form's
        ' rectangle rather than by a real window's title.
        Dim isOnDraftingForm As Boolean = pointedWindowHwnd.Equals(myDraftingContourForm.Handle)

        monX = -1 : monY = -1
        If Not isOnDraftingForm Then
            projectedAreaTitle = getPointedWindowTitle()
            ' Read after the title, which may have climbed to a titled ancestor.
            GetWindowRect(pointedWindowHwnd, selectedRegion)
            addLog("Projected area title is (" + projectedAreaTitle + ")")
            ' getPointedWindowTitle returns its 255-character buffer. A result starting with a
            ' null character gets the generic "part of a window" label.
            Select Case projectedAreaTitle.Chars(0)
                Case vbNullChar
                    projectedAreaTitle = "part of a window"
                Case Else
                    ' A title starting with "FolderView" leads to
                    ' handleWhenPointedWindowIsDesktop, which may switch the mode to MONITOR.
                    If projectedAreaTitle.StartsWith("FolderView") Then
                        handleWhenPointedWindowIsDesktop()
                    End If
            End Select
        Else
            projectedAreaTitle = "Selected Region"
        End If
        initProjection()
    End Sub
    ''' <summary>
    ''' Stores the MonitorID forms opened by showMonitorIDForm, so closeMonitorIDForms can close
    ''' every one of them.
    ''' </summary>
    Public arrMonIDs As New ArrayList
    ''' <summary>
    ''' Nothing means the whole desktop (PRFS_FULL). Any other Screen means that monitor. The title
    ''' strips the device prefix, so "\\.\DISPLAY2" becomes "Monitor 2".
    ''' </summary>
    Public Sub projectMonitorHelper(ByVal monitor As Screen)
        closeMonitorIDForms()

        If monitor Is Nothing Then
            projectFS = PRFS_FULL
            projectedAreaTitle = "Desktop"
        Else
            projectFS = PRFS_MONITOR
            ' The point sits one pixel inside the monitor's top-left corner. A monitor at (1920,0)
            ' gives monX 1921 and monY 1.
            monX = monitor.Bounds.X + 1
            monY = monitor.Bounds.Y + 1
            projectedAreaTitle = "Monitor " & monitor.DeviceName.Replace("\\.\DISPLAY", "")
        End If
        If monitor Is Nothing Then
            ' VirtualScreen covers all monitors together, so left or top can be negative when a
            ' monitor sits left of or above the primary one.
            selectedRegion.left = SystemInformation.VirtualScreen.Left
            selectedRegion.right = SystemInformation.VirtualScreen.Right
            selectedRegion.top = SystemInformation.VirtualScreen.Top
            selectedRegion.bottom = SystemInformation.VirtualScreen.Bottom
        Else
            selectedRegion.left = monitor.Bounds.Left
            selectedRegion.right = monitor.Bounds.Right
            selectedRegion.top = monitor.Bounds.Top
            selectedRegion.bottom = monitor.Bounds.Bottom
        End If

        ' The drafting form is inset from selectedRegion by 8 pixels at the left and 64 at the
        ' top, and made 16 narrower and 72 shorter. A 1920x1080 monitor at 0,0 gives a form at
        ' (8,64) sized 1904x1008.
        Dim wBorderThickness As Integer = 4
        myDraftingContourForm.resizeWindow(selectedRegion.left + 2 * wBorderThickness, selectedRegion.top + 2 * (28 + wBorderThickness), _
            selectedRegion.right - selectedRegion.left - 16, selectedRegion.bottom - selectedRegion.top - 72)
        ' Pointing at the drafting form makes projectingRegion() return 1, while selectedRegion
        ' keeps the monitor bounds used for the projecting contour.
        pointedWindowHwnd = myDraftingContourForm.Handle
        initProjection()
    End Sub
    ''' <summary>
    ''' Always projects the primary monitor. It has the event-handler signature so it can be wired
    ''' to a click or timer.
    ''' </summary>
    Public Sub attendeeProject(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        projectMonitorHelper(Screen.PrimaryScreen)
    End Sub
    Private Sub initProjection()
        ' Posts WM_CLOSE to any running tray window before the new target is set up.
        closeOP()
        If useInternalProjector Then
            sendNotification("CONNECTING")
        Else
            updateProjectorLocation()

            setNotification(True, "Connecting...", NT_CONNECTING)
            onInitProjection()
        End If
        ' The projecting contour follows selectedRegion exactly, whereas the drafting form sits
        ' inset inside it.
        myProjectingContourForm.resizeWindow(selectedRegion.left, selectedRegion.top, _
                selectedRegion.right - selectedRegion.left, selectedRegion.bottom - selectedRegion.top)

        myProjectingContourForm.resetPen(CONTOUR_PROJECTING)
        myProjectingContourForm.draw()
        myProjectingContourForm.draw()

        ' When not yet projecting, the engine is launched. When already projecting, the current
        ' projection is paused and restartProjection runs later with the new target.
        If Not projecting Then
            form1.stopProjectionButton.Visible = True
            startOP()
        Else
            stopProjectionTemporarily()
        End If
    End Sub
    Public Sub redrawProjectingContour()
        addLog("Redrawing contour!")
        ' A projected region keeps its selectedRegion; the drafting form's rect is offset from it.
        If projectingRegion() = 0 Then GetWindowRect(pointedWindowHwnd, selectedRegion)
        ' Resizes and draws the contour the same way initProjection does, so both leave the
        ' contour in the same state.
        myProjectingContourForm.resizeWindow(selectedRegion.left, selectedRegion.top, _
                selectedRegion.right - selectedRegion.left, selectedRegion.bottom - selectedRegion.top)

        myProjectingContourForm.resetPen(CONTOUR_PROJECTING)
        myProjectingContourForm.draw()
        myProjectingContourForm.draw()
    End Sub
    ''' <summary>
    ''' Ends a projection. It acts only while projecting, so callers set projecting first to make it act.
    ''' </summary>
    Public Sub stopProjectionHelper()
        If Not projecting Then Return
        closeOP()
        ' Skipped while removingOldOP is set, which testAnotherOP does when it only closes a
        ' leftover tray window.
        If Not removingOldOP Then red5StopProjection()
        myProjectingContourForm.hideNow()
        myDraftingContourForm.hideNow()
        ' Calls the pen button handler while drawingMode is on, so drawing does not stay active
        ' after the projection ends.
        If drawingMode Then myProjectingContourForm.penButton_clicked()
        showPenButton(False)
        form1.stopProjectionButton.Visible = False
        If useInternalProjector Then
            sendNotification(ProjectorNotification.CLEAR)
        Else
            setNotification(False)
        End If
        ' Runs last, so projecting stays True until every step above has used it.
        resetAfterProjectionStopped()
    End Sub
    ''' <summary>
    ''' screenSaver(True) undoes the screenSaver(False) call in projectionStarted.
    ''' </summary>
    Public Sub resetAfterProjectionStopped(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        projecting = False
        screenSaver(True)
    End Sub
    ''' <summary>
    ''' worked is not read; the parameter matches CaptureRegionReady. The form skips the top 28
    ''' pixels of the region, so a region (100,100)-(500,400) gives a form at (100,128) sized
    ''' 400x272.
    ''' </summary>
    Public Sub projectRegion(ByVal worked As Boolean)
        myDraftingContourForm.resizeWindow(selectedRegion.left, selectedRegion.top + 28, _
                                       selectedRegion.right - selectedRegion.left, selectedRegion.bottom - selectedRegion.top - 28)

        pointedWindowHwnd = myDraftingContourForm.Handle
        ' With the drafting form's handle set, projectPointedWindow titles this "Selected Region".
        projectPointedWindow()
    End Sub
    ''' <summary>
    ''' counter is the count GetWindowText returns. With projectParentWindows set, the loop climbs
    ''' parents until one has a positive count or no parent is left. This replaces pointedWindowHwnd
    ''' with that ancestor.
    ''' </summary>
    Private Function getPointedWindowTitle() As String
        Dim tempString As String = Space(255)
        Dim counter = GetWindowText(pointedWindowHwnd, tempString, 255)
        If projectParentWindows Then
            While counter <= 0
                Dim parentHwnd As IntPtr = GetParent(pointedWindowHwnd)
                If parentHwnd.Equals(IntPtr.Zero) Then Exit While
                pointedWindowHwnd = parentHwnd
                counter = GetWindowText(pointedWindowHwnd, tempString, 255)
            End While
        End If
        Return tempString
    End Function
    Private Sub handleWhenPointedWindowIsDesktop()
        ' GW_HWNDNEXT gives zero when nothing lies below in the z-order. The monitor under the
        ' mouse is then projected.
        If GetNextWindow(pointedWindowHwnd, GW_HWNDNEXT).Equals(IntPtr.Zero) Then
            projectedAreaTitle = "Desktop"
            ' monX and monY take the mouse coordinates in place of the -1 that
            ' projectPointedWindow set.
            projectFS = PRFS_MONITOR
            monX = mousePT.x
            monY = mousePT.y
        End If
    End Sub
    ''' <summary>
    ''' Input is attached to the window's thread only for the SetForegroundWindow call and detached
    ''' straight after. projectionStarted calls this only in PRFS_NONE mode.
    ''' </summary>
    Public Sub setProjectedWindowFocus(ByVal h As IntPtr)
        Dim pid As IntPtr
        Dim tid = GetWindowThreadProcessId(h, pid)
        AttachThreadInput(tid, 0, True)
        SetForegroundWindow(h)
        AttachThreadInput(tid, 0, False)
    End Sub
    Public Sub testAnotherOP()
        ' These flags are raised only while WM_CLOSE is tried and are always cleared
        ' afterwards.
        projecting = True
        removingOldOP = True
        ' With both flags raised, stopProjectionHelper acts but skips red5StopProjection.
        If sendMsgToOP(WM_CLOSE, 0) Then stopProjectionHelper()
        projecting = False
        removingOldOP = False
    End Sub
    Public Sub checkNoOtherProjectorRunning()
        Dim Handle As IntPtr
        Dim cls As String = Nothing
        ' A Nothing class name matches any class, so only the window title is compared. WM_USER +
        ' 1 is posted, so this does not wait for the other window.
        Handle = FindWindow(cls, title)
        If Not Handle.Equals(IntPtr.Zero) Then
            closingOldProj = True
            PostMessage(Handle, WM_USER + 1, IntPtr.Zero, IntPtr.Zero)
        End If
    End Sub
    ''' <summary>
    ''' Finds the window titled "Projector Tray Icon" plus roomID, e.g. "Projector Tray Icon0".
    ''' param goes in wParam. The result is True once the window is found and the message is posted;
    ''' the post itself is not checked.
    ''' </summary>
    Public Function sendMsgToOP(ByVal m As Long, Optional ByVal param As Long = 0) As Boolean
        addLog("About to send message to op.")
        Dim Handle As IntPtr
        Dim cls As String = Nothing
        Dim wnd As String = "Projector Tray Icon" & roomID
        Handle = FindWindow(cls, wnd)
        addLog("Projector Tray Icon" & roomID & ", hwnd = " & Handle.ToInt32)
        If Handle.ToInt32 <> 0 Then
            PostMessage(Handle, m, New IntPtr(param), IntPtr.Zero)
            addLog("sent message to OP")
            Return True
        End If
        addLog("in sendMsgToOP - op DID NOT exist - returning false")
        Return False
    End Function
    Public Sub startOP()
        addLog("in startprojection")

        Dim encKey As String = "1234"
        Dim hideother As Integer
        Dim hideDekstopIcons As Integer
        Dim projectParam As String
        ' For NONE the handle is written in decimal. For MONITOR it is "x;y", so that mode adds
        ' two fields to the argument line. PRIMARY and FULL both pass "-1".
        Select Case projectFS
            Case PRFS_NONE
                projectParam = pointedWindowHwnd.ToString
            Case PRFS_MONITOR
                projectParam = monX & ";" & monY
            Case PRFS_PRIMARY, PRFS_FULL
                projectParam = "-1"
        End Select
        ' The flag is inverted: 0 when useDriver is set, 1 otherwise.
        Dim udint As Integer = IIf(useDriver, 0, 1)
        ' Desktop icons are hidden only when removeWallPaper is set and the mode is a monitor or
        ' the desktop, never for a single window.
        hideDekstopIcons = IIf(removeWallPaper And projectFS <> PRFS_NONE, 1, 0)
        driverIsBeingUsed = True

        hideother = IIf(hideOtherWindows, 1, 0)

        ' The fields are separated by semicolons in this order: roomID, myHwnd, SCHWND, hideother,
        ' region flag, driver flag, 1, icon flag, the two ports, key, mode, target.
        Shell(baseDir & "MidaTroEngine.exe " & roomID & ";" & myHwnd.ToString & ";" & SCHWND.ToString & ";" & hideother & ";" & projectingRegion() & ";" & udint & ";" & 1 & ";" & hideDekstopIcons & ";" & listeningPort & ";" & securityPort & ";" & encKey & ";" & projectFS & ";" & projectParam, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Returns 1 when the target is the drafting form (a drawn region or a monitor selection) and 0
    ''' for an ordinary window.
    ''' </summary>
    Public Function projectingRegion() As Integer
        Return IIf(pointedWindowHwnd.Equals(myDraftingContourForm.Handle), 1, 0)
    End Function
    Public Sub restartProjection(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        addLog("Restarting projection.")

        If useInternalProjector Then
            sendNotification("PROJECTED_AREA_TITLE")
        Else
            setNotification(True, projectedAreaTitle, NT_SHOWING)
        End If

        red5ReprojectingWindow_Resume()

        Dim param, msg As Long
        ' In NONE mode, a window is sent WM_USER+5 and a region WM_USER+12, each with the handle.
        ' In MONITOR mode, the point is packed as monX*65536+monY, so 1921,1 gives 125894657.
        ' PRIMARY and FULL send their own mode number with message 1031.
        Select Case projectFS
            Case PRFS_NONE
                param = pointedWindowHwnd.ToInt32
                Dim t As Object = 5
                If projectingRegion() <> 0 Then t = 12
                msg = WM_USER + t
            Case PRFS_MONITOR
                param = monX * 65536 + monY
                msg = 1030
            Case PRFS_PRIMARY, PRFS_FULL
                param = projectFS
                msg = 1031
        End Select

        ' The sign carries the wallpaper setting. FULL with removeWallPaper sends -3.
        If removeWallPaper And projectFS <> PRFS_NONE Then param = -param

        addLog("calling sendMsgToOP")

        driverIsBeingUsed = True
        ' If no tray window is found, the engine is launched with the full argument line instead.
        If Not sendMsgToOP(msg, param) Then startOP()

    End Sub
    Public Sub onStopProjectionClicked()
        ' The "Stopping" notice is skipped when another presenter has taken over the projection.
        If Not anotherPresenterProjected Then
            If useInternalProjector Then
                sendNotification("STOPPING")
            Else
                setNotification(True, "Stopping...", NT_NOTIFYING)
            End If
        End If
        ' Setting projecting first makes stopProjectionHelper act even before projectionStarted
        ' has confirmed the projection.
        projecting = True
        stopProjectionHelper()
    End Sub
    ''' <summary>
    ''' Ignores whether a tray window was found.
    ''' </summary>
    Public Sub closeOP(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        sendMsgToOP(WM_CLOSE, 0)
    End Sub
    Public Sub tryToStopProjection(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        ' The local cleanup runs here only when no tray window exists to receive WM_CLOSE.
        If Not sendMsgToOP(WM_CLOSE) Then
            addLog("closing op: send message to OP did not work.")
            stopProjectionHelper()
        End If
    End Sub
    Public Sub anotherPresenterProjecting()
        ' This flag suppresses the "Stopping" notice in onStopProjectionClicked.
        ' stopProjectionHelper acts only if projecting is already True.
        anotherPresenterProjected = True
        stopProjectionHelper()
    End Sub
    Public Sub stopProjectionTemporarily()
        If useInternalProjector Then
            sendNotification("CLEAR")
        Else
            setNotification(False, "", NT_NOTIFYING)
        End If
        red5ReprojectingWindow_Pause()
        ' Restarts by passing restartProjection to callLater with 1500, after the notice is
        ' cleared and the stream is paused.
        callLater(AddressOf restartProjection, 1500)
    End Sub
    ''' <summary>
    ''' Turns the screen saver off, focuses a window target, redraws the contour, shows the title
    ''' and the pen button, and sets projecting True last.
    ''' </summary>
    Public Sub projectionStarted()
        Console.WriteLine("msg from VNC: Projection has started!!")

        screenSaver(False)

        If projectFS = PRFS_NONE Then setProjectedWindowFocus(pointedWindowHwnd)

        myProjectingContourForm.resetPen(CONTOUR_PROJECTING)
        myProjectingContourForm.draw()
        myProjectingContourForm.draw()


        If useInternalProjector Then
            sendNotification("PROJECTED_AREA_TITLE")
        Else
            setNotification(True, projectedAreaTitle, NT_SHOWING)
        End If

        showPenButton(True)
        addLog("After received WM_USER+5 projecting = " + projecting.ToString)
        If Preferences.minimizeConference Then addLog("SHOULD BE MINIMIZING SC3")

        projecting = True
    End Sub
    ''' <summary>
    ''' info.monitor must not be Nothing, since its Bounds are read. The form is centred on the
    ''' monitor: a 1920-wide monitor and a 300-wide form give left = 810, plus Bounds.X.
    ''' </summary>
    Public Sub showMonitorIDForm(ByRef info As MonitorInfo)
        Dim mID As New MonitorID
        mID.screen = info.monitor
        mID.id = info.id

        mID.StartPosition = FormStartPosition.Manual

        Dim left = CInt((info.monitor.Bounds.Width - mID.Width) / 2)
        Dim top = CInt((info.monitor.Bounds.Height - mID.Height) / 2)

        mID.Location = New Drawing.Point(info.monitor.Bounds.X + left, info.monitor.Bounds.Y + top)
        mID.Show()

        arrMonIDs.Add(mID)
    End Sub
    Public Sub closeMonitorIDForms(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        Console.WriteLine("Closing forms")
        Dim m As MonitorID
        ' Clearing the list after closing keeps closed forms out of the next call.
        For Each m In arrMonIDs
            m.Close()
        Next
        arrMonIDs.Clear()

    End Sub
    ''' <summary>
    ''' setProjectorLocation is called only when form1 has moved since the stored
    ''' ProjectorX/ProjectorY. The new position is then stored, so calls at an unchanged position
    ''' send nothing.
    ''' </summary>
    Public Sub updateProjectorLocation()
        If ProjectorX <> form1.Left Or ProjectorY <> form1.Top Then
            setProjectorLocation(form1.Left, form1.Top)
            ProjectorX = form1.Left
            ProjectorY = form1.Top
        End If

    End Sub
End Module
