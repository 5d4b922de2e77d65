''' <summary>
''' Connects the Windows Forms host to the script running in the page that
''' form1.CommunicatorContainer displays. loadFlash loads a local HTML file into that browser
''' control and sets form1 as its scripting object, so the page can call back into the host. Inbound
''' settings methods copy their arguments into the shared Preferences object. Room and projection
''' settings also run handlePreferencesChanged, which shows or hides form1 and switches desktop
''' composition. Outbound methods call named script functions through Document.InvokeScript and work
''' only after loadFlash has run and the page has loaded.
''' </summary>
Module FlashModule
    Public failedAttempts As Integer = 0
    ''' <summary>
    ''' Set by onProjectorClosing before it calls the page, so the flag is True even when that call
    ''' fails.
    ''' </summary>
    Public alreadyNotified As Boolean = False

    Public Sub loadFlash()

        Dim filePath As String

        ' Builds the path from the machine's Program Files folder plus a fixed relative part, so
        ' the page must be installed there.
        filePath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "/dalraFen/projector/local.html"

        form1.CommunicatorContainer.Navigate(New Uri(filePath))
        ' Set after Navigate, so the page's script reaches form1's public members as its external
        ' object.
        form1.CommunicatorContainer.ObjectForScripting = form1


    End Sub
    Public Sub showYourself()
        form1.WindowState = System.Windows.Forms.FormWindowState.Normal ' just in case it minimized itself (VMWARE bug)
        form1.Activate()
    End Sub
    Public Sub endRoom()
        prepareToEnd()
    End Sub
    ''' <summary>
    ''' Stores all room values before handlePreferencesChanged runs, so the show or hide and Aero
    ''' choices read the new values, and only then marks form1 connected.
    ''' </summary>
    Public Sub sendRoomSettings(ByVal userNo As Integer, ByVal roomID As Integer, ByVal roomName As String, ByVal originIP As String, ByVal uploadServerIP As String, ByVal isOperator As Boolean, ByVal imageQuality As Integer, ByVal useInternalProjector As Boolean, ByVal regionX As Integer, ByVal regionY As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer, ByVal projectorX As Integer, ByVal projectorY As Integer, ByVal regionMaxWidth As Integer, ByVal regionMaxHeight As Integer)
        Preferences.userNo = userNo
        Preferences.roomID = roomID
        Preferences.roomName = roomName
        Preferences.originIP = originIP
        Preferences.uploadServerIP = uploadServerIP
        Preferences.isOperator = isOperator
        Preferences.imageQuality = imageQuality
        Preferences.useInternalProjector = useInternalProjector
        Preferences.RegionX = regionX
        Preferences.RegionY = regionY
        Preferences.RegionWidth = regionWidth
        Preferences.RegionHeight = regionHeight
        Preferences.ProjectorX = projectorX
        Preferences.ProjectorY = projectorY
        Preferences.regionMaxWidth = regionMaxWidth
        Preferences.regionMaxHeight = regionMaxHeight


        ' For a room named "Lab" the caption becomes "Lab-Projector", and the same string is kept
        ' in ProjectionTools.title.
        ProjectionTools.title = Preferences.roomName & "-Projector"
        form1.Text = ProjectionTools.title
        handlePreferencesChanged()
        form1.setConnectedState(True)
    End Sub
    ''' <summary>
    ''' Both branches delay the visibility change by 100 through callLater instead of changing it
    ''' inside the caller's call.
    ''' </summary>
    Public Sub handlePreferencesChanged()
        If Preferences.useInternalProjector Then
            callLater(New EventHandler(AddressOf hideform), 100)
        Else
            callLater(New EventHandler(AddressOf showform), 100)
        End If

        ' Any exception from the composition call is logged and not raised, so a failure here does
        ' not reach the settings caller.
        If Preferences.disableAero Then
            Try
                DwmEnableComposition(False)
            Catch e As Exception
                addLog("Could not disable Aero, this is only supported in Windows Vista, and Windows 7.")
            End Try
        Else
            Try
                DwmEnableComposition(True)
            Catch e As Exception
                addLog("Could not enable Aero, this is only supported in Windows Vista, and Windows 7.")
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Reports the monitor count to the page before hiding, so the page has it while the internal
    ''' projector is in use.
    ''' </summary>
    Private Sub hideform(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        sendMonitors(ProjectionTools.monitors)
        form1.Visible = False
    End Sub
    Private Sub showform(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        addLog("Form location: " & form1.Left & ", " & form1.Top & ".  Preferences location: " & Preferences.ProjectorX & ", " & Preferences.ProjectorY)
        ' Moves the form to the stored projector position only the first time it is shown; after
        ' that, onScreen stays True and later show calls keep wherever the form was left. For
        ' example, ProjectorX 1920 and ProjectorY 0 put its top-left corner at that screen point
        ' once.
        If Not form1.onScreen Then
            form1.Left = Preferences.ProjectorX
            form1.Top = Preferences.ProjectorY
            form1.onScreen = True
        End If
        form1.Visible = True

    End Sub
    ''' <summary>
    ''' The incoming names differ from the stored ones in places (maxAttempts becomes
    ''' maxTryingToConnect, reconnectDelay becomes tryingToConnectInterval), and
    ''' handlePreferencesChanged runs last so useInternalProjector and disableAero take effect at
    ''' once.
    ''' </summary>
    Public Sub sendProjectionSettings(ByVal useInternalProjector As Boolean, ByVal removeWallPaper As Boolean, ByVal noPenOnProjectedArea As Boolean, ByVal hideOtherWindows As Boolean, ByVal showOnlyVisibleWindows As Boolean, ByVal maxAttempts As Integer, ByVal reconnectDelay As Integer, ByVal listeningPort As Integer, ByVal projectParentWindows As Boolean, ByVal useDriver As Boolean, ByVal bitsPerPixel As Integer, ByVal minimizeConference As Boolean, ByVal disableAero As Boolean, ByVal securityPort As Integer)
        Preferences.useInternalProjector = useInternalProjector
        Preferences.removeWallPaper = removeWallPaper
        Preferences.noPenOnProjectedArea = noPenOnProjectedArea
        Preferences.hideOtherWindows = hideOtherWindows
        Preferences.ShowOnlyVisibleWindowsInList = showOnlyVisibleWindows


        Preferences.maxTryingToConnect = maxAttempts

        Preferences.tryingToConnectInterval = reconnectDelay


        Preferences.listeningPort = listeningPort
        Preferences.projectParentWindows = projectParentWindows
        Preferences.useDriver = useDriver
        Preferences.bitsPerPixel = bitsPerPixel
        Preferences.minimizeConference = minimizeConference
        Preferences.disableAero = disableAero
        Preferences.securityPort = securityPort


        handlePreferencesChanged()
    End Sub
    ''' <summary>
    ''' Stores the values only; unlike room and projection settings, nothing is re-applied here.
    ''' </summary>
    Public Sub sendDrawingSettings(ByVal penColor As Integer, ByVal penThickness As Integer)
        Preferences.penColor = penColor
        Preferences.penThickness = penThickness
    End Sub
    ''' <summary>
    ''' Stores the values only, with no immediate effect on the form.
    ''' </summary>
    Public Sub sendCaptureSettings(ByVal autoName As String, ByVal autoNameCounter As Integer, ByVal capturePrimaryOnly As Boolean, ByVal doAutoName As Boolean, ByVal uploadImmediately As Boolean)
        Preferences.autoName = autoName
        Preferences.autoNameCounter = autoNameCounter
        Preferences.capturePrimaryOnly = capturePrimaryOnly
        Preferences.doAutoName = doAutoName
        Preferences.uploadImmediately = uploadImmediately
    End Sub
    ''' <summary>
    ''' Pushes host-side values into the page; failures are logged with the stack trace only and
    ''' never raised.
    ''' </summary>
    Public Sub setDrawingSettings(ByVal penColor As Integer, ByVal penThickness As Integer)
        Try
            form1.CommunicatorContainer.Document.InvokeScript("setDrawingSettings", New Object() {penColor, penThickness})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub

    Public Sub red5OPReady()
        Try
            form1.CommunicatorContainer.Document.InvokeScript("OPReady")
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub red5ReprojectingWindow_Pause()
        Try
            form1.CommunicatorContainer.Document.InvokeScript("reprojectingWindow_Pause")
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub red5ReprojectingWindow_Resume()
        Try
            form1.CommunicatorContainer.Document.InvokeScript("reprojectingWindow_Resume")
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub red5ProjectedWindowResized(ByVal width As Integer, ByVal height As Integer)
        Try
            form1.CommunicatorContainer.Document.InvokeScript("projectedWindowResized", New Object() {width, height})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the script call did not throw and False otherwise, so the caller can tell
    ''' whether the page was told to stop.
    ''' </summary>
    Public Function red5StopProjection() As Boolean
        Try
            form1.CommunicatorContainer.Document.InvokeScript("stopProjectionFromApp")
            Return True
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends only the array's length, not the monitor details; a two-entry array sends 2.
    ''' </summary>
    Public Sub sendMonitors(ByVal monitors As MonitorInfo())
        Try
            form1.CommunicatorContainer.Document.InvokeScript("sendMonitors", New Object() {monitors.Length})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one string from the application list: entries are joined by "~!", and each entry is
    ''' its title minus the last character, then "!^", then its window handle. Titles "Doc1X" with
    ''' handle 100 and "Doc2X" with handle 200 give "Doc1!^100~!Doc2!^200". An empty list sends an
    ''' empty string.
    ''' </summary>
    Public Sub sendApplications()
        Dim res As String = ""
        Dim app As AppInfo
        ' The string is built outside the Try, so only the script call's failures are caught and
        ' logged.
        For i As Integer = 0 To Tools.applications.Count - 1
            app = Tools.applications.Item(i)
            res = res & IIf(res.Equals(""), "", "~!") & app.title.Substring(0, app.title.Length - 1) & "!^" & app.hwnd.ToString
        Next

        Try

            form1.CommunicatorContainer.Document.InvokeScript("sendApplications", New Object() {res})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub setRegionSettings(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        Try
            form1.CommunicatorContainer.Document.InvokeScript("setRegionSettings", New Object() {x, y, width, height})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub setCaptureSettings(ByVal autoName As String, ByVal autoNameCounter As Integer, ByVal capturePrimaryOnly As Boolean, ByVal doAutoName As Boolean, ByVal uploadImmediately As Boolean)
        Try
            form1.CommunicatorContainer.Document.InvokeScript("setCaptureSettings", New Object() {autoName, autoNameCounter, capturePrimaryOnly, doAutoName, uploadImmediately})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub setProjectorLocation(ByVal x As Integer, ByVal y As Integer)
        Try
            form1.CommunicatorContainer.Document.InvokeScript("setProjectorLocation", New Object() {x, y})
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike most outbound methods, this call and the next two have no Try, so a script error
    ''' reaches the caller.
    ''' </summary>
    Public Sub sendNotification(ByVal text As String)
        form1.CommunicatorContainer.Document.InvokeScript("sendNotification", New Object() {text})
    End Sub
    Public Sub announceFileUploaded(ByVal name As String, ByVal size As Integer, ByVal priv As Boolean)
        form1.CommunicatorContainer.Document.InvokeScript("announceFileUploaded", New Object() {name, size, priv})
    End Sub
    Public Sub sendError(ByVal type As String, ByVal msg As String)
        form1.CommunicatorContainer.Document.InvokeScript("sendError", New Object() {type, msg})
    End Sub
    ''' <summary>
    ''' Sets the flag before calling the page, so it is set even if the script call throws.
    ''' </summary>
    Public Sub onProjectorClosing()
        alreadyNotified = True
        Try
            form1.CommunicatorContainer.Document.InvokeScript("onProjectorClosing")
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
    Public Sub onInitProjection()
        Try
            form1.CommunicatorContainer.Document.InvokeScript("onInitProjection")
        Catch e As Exception
            addLog("ERROR calling function in flex: " & e.StackTrace)
        End Try
    End Sub
End Module

''' <summary>
''' Holds string codes under the "projector_error" category; ERROR_TYPE and one code match the type
''' and message arguments of sendError.
''' </summary>
Public Class ProjectorError
    Public Const ERROR_TYPE As String = "projector_error"
    Public Const CONFIRM_CLOSE As String = "CONFIRM_CLOSE"
    Public Const VS_CONNECTION_FAILED As String = "VS_CONNECTION_FAILED"
    Public Const OP_CONNECTION_FAILED As String = "OP_CONNECTION_FAILED"
End Class

''' <summary>
''' Holds fixed notification keys as plain strings, which can be passed as text to sendNotification.
''' </summary>
Public Class ProjectorNotification
    Public Const CLEAR As String = "CLEAR"

    Public Const CONNECTING As String = "CONNECTING"
    Public Const STOPPING As String = "STOPPING"
    Public Const PROJECTION_INTERRUPTED As String = "PROJECTION_INTERRUPTED"
    Public Const ANOTHER_PRESENTER As String = "ANOTHER_PRESENTER"

    Public Const PROJECTION_SUSPENDED As String = "PROJECTION_SUSPENDED"
    Public Const SHOWING_WINDOW As String = "SHOWING_WINDOW"

    Public Const PROJECTED_AREA_TITLE As String = "PROJECTED_AREA_TITLE"
    Public Const SOMEONE_STOPPED_PROJECTION As String = "SOMEONE_STOPPED_PROJECTION"
End Class

''' <summary>
''' Holds the snapshot category name and its error codes, matching the type and message arguments of
''' sendError.
''' </summary>
Public Class SnapshotError
    Public Const ERROR_TYPE As String = "snapshot_error"
    Public Const UNKNOWN As String = "UNKNOWN"
    Public Const UPLOAD_IMAGE As String = "UPLOAD_IMAGE"
    Public Const AUTONAME_EMPTY As String = "AUTONAME_EMPTY"
End Class
