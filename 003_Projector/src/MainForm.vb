' Main window of the Projector. It reads room parameters from the command line, builds the shared
' forms and helpers stored on Tools, and passes button clicks, menu choices and script calls on to
' ProjectionTools, CaptureTools and FlashModule. Load must parse those parameters before anything
' else is set up; if it cannot, the form closes at once. Ten seconds after load,
' Preferences.roomID is checked and the Projector shuts down if it is still 0. Closing runs in two
' passes, so FlashModule is told before the window really closes.
Imports System.Runtime.InteropServices

''' <summary>
''' The form is COM-visible, so its public members, including the underscore-suffixed ones at the
''' end, can be reached through COM. The FullTrust demand requires every caller up the stack to hold
''' full trust.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(True), System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
Public Class MainForm

    ''' <summary>
    ''' Application.Run is given the Visual Basic default instance of MainForm, so that instance
    ''' becomes the main form and ends the message loop when it closes.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        ' main must be shared method so it can be called without an
        ' instance of this class
        Application.Run(MainForm)
    End Sub

    ''' <summary>
    ''' The log form is created here, before Load runs, so the first Tools.addLog calls in Load
    ''' already have Tools.myLogForm set.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Tools.myLogForm = New LogForm

    End Sub

    Public onScreen As Boolean = False

    Private ending As Boolean = False  ' false when not ending connection

    ' when projecting as attendee (not operator) these are specified by the server
    Public userNo As String = ""
    Public roomID As String = ""
    Public vs As String = ""
    Public vsRtmp As String = ""
    Public vsPort As String = ""

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Tools.addLog("--                                          --")
        Tools.addLog("***********************  NEW SESSION *********")

        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -  - - - -
        '  Get command line parameters of projector.
        ' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -  - - - -
        Dim arrArgs() As String

        ' Element 0 of GetCommandLineArgs is the program path, so the parameter string is element
        ' 1. With no argument, cmdLine stays empty and the length check below fails.
        arrArgs = Environment.GetCommandLineArgs()
        Dim cmdLine As String = ""
        If arrArgs.Length > 1 Then cmdLine = arrArgs(1)
        Dim arrParam() As String
        ' The string is split on "~!", and field 0 is ignored. For example, "a~!b~!c~!d~!e~!f"
        ' gives userNo=b, vsRtmp=c, vs=d, vsPort=e and roomID=f. Fewer than six fields takes the
        ' error path.
        arrParam = Split(cmdLine, "~!")

        If arrParam.Length > 5 Then
            userNo = arrParam(1)
            vsRtmp = arrParam(2)
            vs = arrParam(3)
            vsPort = arrParam(4)
            roomID = arrParam(5)

            Tools.addLog("userNo = " & userNo & " - vsRTMP = " & vsRtmp & " - vs = " & vs & " - vsPort = " & vsPort & " - roomID = " & roomID)
        Else
            Tools.addLog("Could not connect to live room at start.")
            MsgBox("Could not connnect to live room. Please launch the Projector from within the room.", MsgBoxStyle.Critical, "Error")
            ' The closing handlers read the form through Tools.form1, and nothing below is set up.
            Tools.form1 = Me
            closeAll()
            Return
        End If

        ' The single-instance check runs only after the parameters have been accepted, and before
        ' any helper forms are built.
        ProjectionTools.checkNoOtherProjectorRunning()

        Tools.myProjectingContourForm = New ContourForm

        Tools.myDraftingContourForm = New ContourForm
        ' Reading Handle forces the drafting contour form's window to be created, so
        ' Tools.contourHwnd is a real window handle from this point on.
        Tools.contourHwnd = Tools.myDraftingContourForm.Handle
        Tools.myDrawingForm = New DrawingForm
        ' Tools.form1 is set only here, after the contour and drawing forms exist. The early-exit
        ' branch above sets it separately, because it returns before this line.
        Tools.form1 = Me

        Tools.myHwnd = Handle


        Tools.desktopHwnd = Tools.GetEntireDesktopHwnd()

        Tools.myRegionSelector = New RegionSelector()
        Tools.myRegionSelector.init()
        Tools.createVersionText()

        ' These ProjectionTools flags are reset on every start, so no projection, login or mouse
        ' state carries over into the new session.
        ProjectionTools.loggedin = False
        ProjectionTools.endIt = False
        ProjectionTools.removeLabel = False
        ProjectionTools.projecting = False
        ProjectionTools.mouseIsDown = False

        ' The wand cursor is loaded from a file under Tools.baseDir, so the graphics folder must
        ' sit beside the program.
        ProjectionTools.hCursor = Tools.LoadCursorFromFile(Tools.baseDir & "graphics/mWand.ico")

        stopProjectionButton.Visible = False

        'note: code calls the proper set state to set visibility
        ProjectionTools.monitors = EnumerateMonitors()

        FlashModule.loadFlash()

        ' In testing mode the window is enlarged to 640x496, and the browser container and log
        ' form are shown, so the script side can be watched.
        If Tools.TESTING Then
            Me.Width = 640
            Me.Height = 496
            CommunicatorContainer.Visible = True
            Tools.myLogForm.Show()
        End If

        ' The room connection is checked once, 10000 ms after load, through Tools.callLater.
        Tools.callLater(AddressOf checkRoomConnection, 10000)

    End Sub

    ''' <summary>
    ''' Ten seconds after load, a Preferences.roomID that is still 0 means no room settings arrived.
    ''' Any projection is stopped and the form is closed.
    ''' </summary>
    Private Sub checkRoomConnection(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
        If Preferences.roomID = 0 Then
            Tools.addLog("Could not connect to live room.")
            MsgBox("* Could not connnect to live room. Please launch the Projector from within the room.", MsgBoxStyle.Critical, "Error")
            ProjectionTools.stopProjectionHelper()
            closeAll()
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Under Mono, message 0x401 (WM_USER + 1) is also Mono's own mouse-enter notice, not another
        ' Projector's close request, so there it goes to the base handler only.
        If m.Msg <> Tools.WM_USER + 1 OrElse Type.GetType("Mono.Runtime") Is Nothing Then Tools.MyWndProc(m)
        MyBase.WndProc(m)
    End Sub


    ''' <summary>
    ''' Operators get the four projection buttons, and Tools.beginFindingSCHWND is started. The tab
    ''' control is enabled for every user.
    ''' </summary>
    Public Sub setConnectedState(ByVal connected As Boolean)
        Tools.addLog("in setConnectedState true")
        If Preferences.isOperator Then
            projectWand.Visible = True
            projectFullScreenButton.Visible = True
            projectRegionButton.Visible = True
            projectFromListButton.Visible = True
            Tools.beginFindingSCHWND()
        End If
        TabControl1.Enabled = True

        Tools.addLog("in setConnectedState b4 trying testAnotherOP")
        ' Tools.firstTime limits testAnotherOP to the first call of this method in a session.
        ' Later calls skip it.
        If Tools.firstTime = True Then
            ProjectionTools.testAnotherOP()
            Tools.firstTime = False
        End If


        If Preferences.isOperator = False Then
            ' Attendees do not choose what to project; ProjectionTools.attendeeProject runs on its
            ' own 2000 ms after connecting.
            Tools.callLater(AddressOf ProjectionTools.attendeeProject, 2000)
        End If
    End Sub
    '------------------------------------------------------------------------------
    ' closeAll
    ' close down both form1 and contour form
    '-----------------------------------------------------------------------------
    Public Sub closeAll(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
        ' State is reset before Close, and Close raises projectorClosing, which may still cancel
        ' or delay the close.
        ProjectionTools.resetAfterProjectionStopped()
        Me.Close()
    End Sub


    '------------------------------------------------------------------------------
    ' setShowState
    ' show/hide main form
    '-----------------------------------------------------------------------------
    Public Sub setShowState(ByVal doShow As Boolean)
        If doShow = True Then
            Me.Show()
        Else
            Me.Hide()
        End If

    End Sub
    '------------------------------------------------------------------------------
    ' ending(setin delegator)
    '-----------------------------------------------------------------------------
    Private Sub stopProjectionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stopProjectionButton.Click
        ProjectionTools.onStopProjectionClicked()
    End Sub

    '------------------------------------------------------------------------------
    ' projectWand_MouseDown(sets event handler  for designate ready)
    '
    ' MOUSE DOWN ON WAND:  Set the handler to be called when object is designated
    '-----------------------------------------------------------------------------
    Private Sub projectWand_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles projectWand.MouseDown
        ' ProjectionTools.loggedin is set, and projectPointedWindow is registered as the handler
        ' before the wand starts. Whatever window the wand designates is then projected rather
        ' than captured, as captureWand_MouseDown does.
        ProjectionTools.loggedin = True
        PrEvents.designSelectedWindowReadyHandler(New PrEvents.SelectedWindowReadyEventHandler(AddressOf ProjectionTools.projectPointedWindow))
        Tools.onWandMouseDown()
    End Sub
    '------------------------------------------------------------------------------
    ' penButton_Click (set in display)
    '-----------------------------------------------------------------------------
    Public Sub penButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles penButton.Click
        ' The pen toggle is handled by the projecting contour form, not the drafting one.
        Tools.myProjectingContourForm.penButton_clicked()
    End Sub
    '------------------------------------------------------------------------------
    ' clearDrawingButton_Click (event handler for clearing drawing)
    '-----------------------------------------------------------------------------
    Private Sub clearDrawingButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' There is no Handles clause, so this runs only if it is wired to an event elsewhere.
        Tools.myDrawingForm.clear()
    End Sub
    '------------------------------------------------------------------------------
    ' projectRegionButton_Click  (event handler for projecting a region)
    '-----------------------------------------------------------------------------
    Private Sub projectRegionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectRegionButton.Click
        showRegionForm()
    End Sub
    '------------------------------------------------------------------------------
    ' showRegionForm
    '-----------------------------------------------------------------------------
    Private Sub showRegionForm()
        ' One RegionForm is created lazily and reused. Each time it is shown, it is placed and
        ' sized again from the stored Preferences region.
        If Tools.frmRegion Is Nothing Then
            Tools.frmRegion = New RegionForm()
        End If
        Tools.frmRegion.Location = New Drawing.Point(Preferences.RegionX, Preferences.RegionY)
        Tools.frmRegion.Size = New System.Drawing.Size(Preferences.RegionWidth, Preferences.RegionHeight)
        Tools.frmRegion.Show()

    End Sub
    '------------------------------------------------------------------------------
    ' captureFullScreen_Click
    '-----------------------------------------------------------------------------
    Private Sub captureFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureFullScreen.Click
        ' The form is hidden before capturing. It is shown again here only when the capture cannot
        ' start.
        Me.Hide()
        ' In primary-only mode the capture runs directly and its preview is shown at once.
        ' Otherwise imagePreviewShow is registered, so it runs when CaptureTools signals that the
        ' screen is ready.
        If Preferences.capturePrimaryOnly Then
            CaptureTools.CapturePrimaryScreen()
            CaptureTools.imagePreviewShow(True)
            Return
        End If
        PrEvents.designCaptureScreenReadyHandler(New PrEvents.CaptureScreenReadyEventHandler(AddressOf CaptureTools.imagePreviewShow))
        If CaptureTools.beginCaptureScreen() = False Then
            Me.Show()
            Tools.displayError("snapshot_error", "UNKNOWN")
        End If
    End Sub
    '------------------------------------------------------------------------------
    ' captureRegionButton_Click
    '-----------------------------------------------------------------------------
    Private Sub captureRegionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureRegionButton.Click
        ' The screenshot goes to the region selector, and the region dragged on it is cropped.
        Me.Hide()
        ' Two handlers are chained here. The captured screen goes to the region selector, and the
        ' region chosen there goes to CaptureTools.doCrop. Both must be registered before
        ' beginCaptureScreen.
        PrEvents.designCaptureScreenReadyHandler(New PrEvents.CaptureScreenReadyEventHandler(AddressOf Tools.myRegionSelector.startSelection))
        PrEvents.designCaptureRegionReadyHandler(New PrEvents.CaptureRegionReadyEventHandler(AddressOf CaptureTools.doCrop))
        If CaptureTools.beginCaptureScreen() = False Then
            Me.Show()
            Tools.displayError("snapshot_error", "UNKNOWN")
        End If
    End Sub
    '-------------------------------------------------------------------------
    ' captureWand_MouseDown
    '-------------------------------------------------------------------------
    Private Sub captureWand_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles captureWand.MouseDown
        ' This mirrors projectWand_MouseDown, except that the designated window is captured as an
        ' image instead of projected.
        PrEvents.designSelectedWindowReadyHandler(New PrEvents.SelectedWindowReadyEventHandler(AddressOf CaptureTools.capturePointedWindow))
        Tools.onWandMouseDown()
    End Sub
    '------------------------------------------------------------------------------
    ' thumbnail_Click
    '-----------------------------------------------------------------------------
    Private Sub thumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles thumbnail.Click
        zoomThumbnail()
    End Sub
    '------------------------------------------------------------------------------
    ' zoomThumbnail
    '-----------------------------------------------------------------------------
    Private Sub zoomThumbnail()
        ' Each click opens a new preview form, showing the last captured bitmap held in
        ' CaptureTools.bmp.
        Dim z As New ImagePreviewForm
        z.showImage(CaptureTools.bmp)
    End Sub
    '------------------------------------------------------------------------------
    ' uploadButton_Click
    '-----------------------------------------------------------------------------
    Public Sub uploadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uploadButton.Click
        ' Uploading needs a non-empty file name and a free upload slot. uploadingAvailable is
        ' cleared before the upload starts, so further clicks are ignored until it is set again.
        If (captureFilename.Text <> "") And CaptureTools.uploadingAvailable Then
            CaptureTools.setUploadProps("uploading...", Color.White)
            CaptureTools.uploadingAvailable = False
            CaptureTools.uploadBmpToServer()
        End If
    End Sub
    '------------------------------------------------------------------------------
    ' settingsCaptButton_Click
    '-----------------------------------------------------------------------------
    Private Sub settingsCaptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles settingsCaptButton.Click
        ' One settings window is created lazily and brought forward on later clicks.
        If Tools.mySettingsCapt Is Nothing Then
            Tools.mySettingsCapt = New SettingsCapt()
        End If
        Tools.bringUp(Tools.mySettingsCapt)
    End Sub
    '------------------------------------------------------------------------------
    ' projectFullScreenButton_Click
    '-----------------------------------------------------------------------------
    Private Sub projectFullScreenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectFullScreenButton.Click
        projectFullScreen()
    End Sub
    '------------------------------------------------------------------------------
    '
    ' projectFullScreen
    '
    '-----------------------------------------------------------------------------
    Public Sub projectFullScreen()
        ' The monitor menu is rebuilt on every call. Any monitor-number forms still up from a
        ' previous call are closed first, and their auto-close timer is stopped, so it cannot fire
        ' on forms that are already gone.
        MonitorMenu.MenuItems.Clear()

        If ProjectionTools.arrMonIDs Is Nothing = False Then
            Console.WriteLine("arrMonIDS exists")
            If ProjectionTools.timerMon Is Nothing = False Then
                Console.WriteLine("Stopping timer manually")
                ProjectionTools.timerMon.Stop()
                ProjectionTools.timerMon = Nothing
            End If
            Console.WriteLine("Manually closing forms")
            ProjectionTools.closeMonitorIDForms()
        End If
        ProjectionTools.arrMonIDs.Clear()

        ' With two or more monitors, the user picks one from a menu under the button. With a
        ' single monitor, projection starts straight away with Nothing, the same argument the "all
        ' monitors" choice passes through projectMonitor(-1).
        If ProjectionTools.monitors.Length > 1 Then
            addMonitors(ProjectionTools.monitors)
            MonitorMenu.Show(projectFullScreenButton, New Drawing.Point(0, projectFullScreenButton.Height))
        Else
            ProjectionTools.projectMonitorHelper(Nothing)
        End If

    End Sub
    '------------------------------------------------------------------------------
    '
    ' EnumerateMonitors
    '
    ' We have 2 monitors:  1 is the main display of the computer and the other is the
    ' display required for projection
    '-----------------------------------------------------------------------------
    Private Function EnumerateMonitors()

        Dim displays As New ArrayList()
        Dim idx As Integer = 1
        Dim monInfo As MonitorInfo
        Dim currentScreen As Screen
        For Each currentScreen In Screen.AllScreens
            ' IndexOf returns -1 when "DISPLAYV1" is absent, and 0 when the name starts with it.
            ' Only a match after the first character drops the screen. Kept screens are numbered
            ' 1, 2, 3 in enumeration order.
            If Not currentScreen Is Nothing AndAlso currentScreen.DeviceName.IndexOf("DISPLAYV1") <= 0 Then
                monInfo = New MonitorInfo(currentScreen, idx)
                idx += 1
                displays.Add(monInfo)

            End If
        Next currentScreen

        ' The list is returned as a MonitorInfo array, which ProjectionTools.monitors holds for
        ' later indexing.
        Return displays.ToArray(GetType(MonitorInfo))
    End Function
    ' ##CR add right click to project things on this monitor 
    '------------------------------------------------------------------------------
    ' addMonitors
    '-----------------------------------------------------------------------------
    Private Sub addMonitors(ByVal monitors() As MonitorInfo)

        Dim monitor As MonitorInfo
        For Each monitor In monitors
            ' Each monitor becomes a menu entry, labelled by its ToString and handled by its own
            ' onClick.
            MonitorMenu.MenuItems.Add(monitor.ToString(), New System.EventHandler(AddressOf monitor.onClick))
        Next monitor

        ' An extra entry built with index -1 and no screen is added only when there are exactly
        ' two monitors.
        If monitors.Length = 2 Then
            Dim menuall As New MonitorInfo(Nothing, -1)
            MonitorMenu.MenuItems.Add(menuall.ToString(), New System.EventHandler(AddressOf menuall.onClick))
        End If

        ' Large monitor-number forms are shown with the menu, so each menu entry can be matched to
        ' a physical screen.
        showMonitorIDForms(monitors)

    End Sub
    '------------------------------------------------------------------------------
    ' projectRegionButton_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub projectRegionButton_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectRegionButton.MouseHover
        ' Each hover handler swaps in the "1" image, and each MouseLeave handler swaps back to the
        ' "2" image. Project and capture buttons of the same kind share the same pictures.
        Me.projectRegionButton.Image = Tools.region1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectRegionButton_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub projectRegionButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectRegionButton.MouseLeave
        Me.projectRegionButton.Image = Tools.region2Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectFullScreenButton_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub projectFullScreenButton_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectFullScreenButton.MouseHover
        Me.projectFullScreenButton.Image = Tools.fullscreen1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectFullScreenButton_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub projectFullScreenButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectFullScreenButton.MouseLeave
        Me.projectFullScreenButton.Image = Tools.fullscreen2Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectWand_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub projectWand_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectWand.MouseHover
        Me.projectWand.Image = Tools.wand1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectWand_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub projectWand_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectWand.MouseLeave
        Me.projectWand.Image = Tools.wand2Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectFromListButton_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub projectFromListButton_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectFromListButton.MouseHover
        Me.projectFromListButton.Image = Tools.list1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' projectFromListButton_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub projectFromListButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectFromListButton.MouseLeave
        Me.projectFromListButton.Image = Tools.list2Pic
    End Sub
    '------------------------------------------------------------------------------
    ' captureRegionButton_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub captureRegionButton_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureRegionButton.MouseHover
        Me.captureRegionButton.Image = Tools.region1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' captureRegionButton_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub captureRegionButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureRegionButton.MouseLeave
        Me.captureRegionButton.Image = Tools.region2Pic
    End Sub
    '------------------------------------------------------------------------------
    ' captureFullScreen_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub captureFullScreen_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureFullScreen.MouseHover
        Me.captureFullScreen.Image = Tools.fullscreen1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' captureFullScreen_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub captureFullScreen_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureFullScreen.MouseLeave
        Me.captureFullScreen.Image = Tools.fullscreen2Pic
    End Sub
    '------------------------------------------------------------------------------
    ' captureWand_MouseHover
    '-----------------------------------------------------------------------------
    Private Sub captureWand_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureWand.MouseHover
        Me.captureWand.Image = Tools.wand1Pic
    End Sub
    '------------------------------------------------------------------------------
    ' captureWand_MouseLeave
    '-----------------------------------------------------------------------------
    Private Sub captureWand_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureWand.MouseLeave
        Me.captureWand.Image = Tools.wand2Pic
    End Sub
    ''' <summary>
    ''' Both help buttons open a fixed knowledge-base page in the browser, one for projection and
    ''' one for capture.
    ''' </summary>
    Private Sub projectorHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectorHelpButton.Click
        Tools.openBrowserAt("http://support.dalrafen.com/index.php?_m=knowledgebase&_a=view&parentcategoryid=14&pcid=1&nav=0,1> &_a=view&parentcategoryid=14&pcid=1&nav=0,1")
    End Sub

    Private Sub captureHelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles captureHelpButton.Click
        Tools.openBrowserAt("http://support.dalrafen.com/index.php?_m=knowledgebase&_a=view&parentcategoryid=15&pcid=1&nav=0,1> &_a=view&parentcategoryid=15&pcid=1&nav=0,1")
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab 0 gives the window a height of 130 and any other tab 168. The tab control is 33
        ' pixels shorter, so 97 or 135.
        Dim newTabHeight As Object = IIf(TabControl1.SelectedIndex = 0, 130, 168)
        TabControl1.Height = newTabHeight - 33
        Me.Height = newTabHeight
    End Sub

    ''' <summary>
    ''' The first close attempt is always cancelled. FlashModule is notified, and closeMe is
    ''' scheduled 500 ms later, which runs this handler again with alreadyNotified presumably set.
    ''' </summary>
    Private Sub projectorClosing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        'User has clicked x on Projector or during projection.

        If FlashModule.alreadyNotified = False Then

            ' The external projector's window position is saved before FlashModule is notified.
            If Preferences.useInternalProjector = False Then
                ProjectionTools.updateProjectorLocation()
            End If

            'haven't closed the window ever
            e.Cancel = True
            FlashModule.onProjectorClosing()
            Tools.callLater(AddressOf closeMe, 500)

        Else

            ' On the second pass, a close during an active projection that is not already ending
            ' is cancelled. Only the external projector asks the user. Yes calls
            ' Tools.prepareToEnd; No clears alreadyNotified, so the next close notifies
            ' FlashModule again.
            If (ProjectionTools.projecting = True) And (ProjectionTools.endIt = False) Then

                e.Cancel = True

                If Preferences.useInternalProjector = False Then
                    If MsgBox("You are currently projecting. Are you sure you wish to close the Projector?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Tools.prepareToEnd()
                    Else
                        FlashModule.alreadyNotified = False
                    End If
                End If

            End If

        End If

        ' Composition is re-enabled only when the close really goes ahead, and only if disableAero
        ' was set. A failure is logged and the close continues.
        If e.Cancel = False Then
            If Preferences.disableAero Then
                Try
                    Tools.DwmEnableComposition(True)
                Catch ex As Exception
                    Tools.addLog("Could not re-enable Aero.  This is only supported on Windows Vista, and Windows 7.")
                End Try
            End If
        End If

    End Sub

    Sub enableDebug()
        ' Outside testing, the window is shrunk to its compact 284x120 size and the browser
        ' container is hidden.
        If Tools.TESTING Then
            Me.Width = 576
            Me.Height = 368
            CommunicatorContainer.Visible = True
        Else
            Me.Width = 284
            Me.Height = 120
            CommunicatorContainer.Visible = False
        End If
    End Sub

    Private Sub projectFromListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectFromListButton.Click
        PopulateApplicationList()
    End Sub
    '------------------------------------------------------------------------------
    '
    ' PopulateApplicationList
    '
    ' Populate the menu of application namess  and handles
    '-----------------------------------------------------------------------------
    Private Sub PopulateApplicationList()
        ApplicationMenu.MenuItems.Clear()

        ' The enumeration callback is kept in field f while EnumDesktopWindows calls back into
        ' addWindowToList, once per top-level window.
        f = New Tools.EnumDelegate(AddressOf addWindowToList)

        ' The preference is copied onto Tools, where addWindowToList reads it during the
        ' enumeration.
        Tools.ShowOnlyVisibleWindowsInList = Preferences.ShowOnlyVisibleWindowsInList
        Tools.EnumDesktopWindows(IntPtr.Zero, f, IntPtr.Zero)
        ApplicationMenu.Show(projectFromListButton, New Drawing.Point(0, projectFromListButton.Height))
    End Sub

    '------------------------------------------------------------------------------
    '
    ' addWindowToList
    '
    ' Enumerate currently open active windows.  If the window is valid, add the title
    ' to an ApplicationMenu.MenuItems
    '-----------------------------------------------------------------------------
    Dim f As System.Delegate
    ''' <summary>
    ''' A window is kept if it is visible and has a caption or a sizing frame, and, when only
    ''' visible windows are wanted, if it is not minimized. It must also have a title of at least
    ''' two characters that does not contain the room name. Returning True keeps the enumeration
    ''' going.
    ''' </summary>
    Public Function addWindowToList(ByVal hwnd As IntPtr, ByVal lParam As IntPtr) As Boolean
        Dim winStyle As Long
        winStyle = Tools.GetWindowLong(hwnd, Tools.GWL_STYLE)

        ' get NEW version of GetWindowLong

        If ((winStyle And Tools.WS_VISIBLE) <> 0) And ((winStyle And (Tools.WS_CAPTION Or Tools.WS_THICKFRAME)) <> 0) Then
            If Tools.ShowOnlyVisibleWindowsInList = False Or Tools.IsIconic(hwnd) = False Then
                ' Only add windows that are visible, have a frame almost all windows, and are not minimized
                ' when ShowOnlyVisibleWindowsInList = True

                Dim buff As String
                ' The title is read into a 255-character buffer of spaces and trimmed afterwards.
                ' Trim removes the padding spaces, not a terminating null.
                buff = Space(255)
                Tools.GetWindowText(hwnd, buff, 255)
                buff = Trim(buff)

                If (buff.Length > 1) And (buff.IndexOf(Preferences.roomName) = -1) Then


                    ' Each menu entry gets its own AppInfo, whose onClick knows the window handle
                    ' it was built for.
                    Dim appInfo1 As New AppInfo(hwnd, buff)
                    ApplicationMenu.MenuItems.Add(buff, New System.EventHandler(AddressOf appInfo1.onClick))
                End If
            End If
        End If

        Return True

    End Function
    '------------------------------------------------------------------------------
    ' showMonitorIDForms
    ' show Large forms with the  monitor # on all monitors
    '-----------------------------------------------------------------------------
    Private Sub showMonitorIDForms(ByVal monitors() As MonitorInfo)
        Dim m As MonitorInfo
        For Each m In monitors
            ProjectionTools.showMonitorIDForm(m)
        Next m
        ' The ID forms close on their own after 5000 ms. The timer is stored, so projectFullScreen
        ' can stop it if the menu is reopened first.
        ProjectionTools.timerMon = Tools.callLater(AddressOf ProjectionTools.closeMonitorIDForms, 5000)
    End Sub
    '------------------------------------------------------------------------------
    ' getApplications
    '
    ' Enum all active windows on the Desktop and create a List of AppInfo Objects
    '-----------------------------------------------------------------------------
    Public Sub getApplications()
        ' The list is replaced on every call. The enumeration runs synchronously, so the list is
        ' complete before sendApplications sends it.
        Tools.applications = New ArrayList()
        Tools.ShowOnlyVisibleWindowsInList = Preferences.ShowOnlyVisibleWindowsInList
        Tools.EnumDesktopWindows(IntPtr.Zero, New Tools.EnumDelegate(AddressOf enumApplications), IntPtr.Zero)
        ' send Data back to Server
        FlashModule.sendApplications()
    End Sub
    '------------------------------------------------------------------------------
    ' enumApplications
    '
    ' Enumerate window properties of still active windows and add AppInfo object
    '-----------------------------------------------------------------------------
    Private Function enumApplications(ByVal hwnd As IntPtr, ByVal lParam As IntPtr) As Boolean
        Dim winStyle As Long
        Dim wPositionObject As Tools.WINDOWPLACEMENT
        Dim winHeight, winWidth As Integer
        ' When Tools.applications is Nothing, every window is skipped, but True is still returned.
        If Tools.applications Is Nothing = False Then
            ' Unlike addWindowToList, a sizing frame alone does not qualify a window here.
            winStyle = Tools.GetWindowLong(hwnd, Tools.GWL_STYLE)

            ' get NEW version of GetWindowLong
            If ((winStyle And Tools.WS_VISIBLE) <> 0) And ((winStyle And Tools.WS_CAPTION) <> 0) Then

                If Preferences.ShowOnlyVisibleWindowsInList = False Or Tools.IsIconic(hwnd) = False Then
                    ' Only show windows that are visible, have a frame almost all windows, and are not minimized
                    ' when ShowOnlyVisibleWindowsInList = True


                    wPositionObject.length = Marshal.SizeOf(wPositionObject)
                    Tools.GetWindowPlacement(hwnd, wPositionObject)

                    ' normalPosition is the window's restored rectangle, so a minimized window is
                    ' measured by its normal size, not its icon.
                    winWidth = wPositionObject.normalPosition.Right - wPositionObject.normalPosition.Left
                    winHeight = wPositionObject.normalPosition.Bottom - wPositionObject.normalPosition.Top

                    Dim buff As String
                    buff = Space(255)
                    Tools.GetWindowText(hwnd, buff, 255)
                    buff = Trim(buff)

                    ' Tiny windows are dropped by area. For example, 100x60 = 6000 passes, while
                    ' 70x70 = 4900 does not. Titles containing a fixed product string are also
                    ' dropped.
                    If (buff.Length > 1) And (winWidth * winHeight > 5000) And (buff.IndexOf("Solvivo") = -1) Then

                        Dim ai As New AppInfo(hwnd, buff)


                        Tools.applications.Add(ai)

                    End If
                End If
            End If
        End If

        Return True
    End Function
    '------------------------------------------------------------------------------
    ' projectFromList
    '------------------------------------------------------------------------------
    Public Sub projectFromList(ByVal hwnd As IntPtr)
        ' The handle is stored first, because both the immediate and the delayed projection read
        ' ProjectionTools.pointedWindowHwnd.
        ProjectionTools.pointedWindowHwnd = hwnd
        If Tools.IsIconic(hwnd) Then
            If Preferences.useInternalProjector Then
                ' With the internal projector, the notice goes to FlashModule as a code. Otherwise
                ' a local text notification is shown.
                FlashModule.sendNotification("SHOWING_WINDOW")
            Else
                Tools.setNotification(True, "Showing window...", Tools.NT_NOTIFYING)
            End If
            ' Projection waits 4000 ms so the restored window has time to appear before it is
            ' projected.
            Tools.ShowWindow(hwnd, Tools.SW_RESTORE)

            Tools.callLater(AddressOf ProjectionTools.projectPointedWindow_helper, 4000)

        Else
            ' A window that is not minimized is projected at once. In both branches it is brought
            ' to the foreground afterwards.
            ProjectionTools.projectPointedWindow(True)

        End If


        Tools.SetForegroundWindow(hwnd)
    End Sub
    '------------------------------------------------------------------------------
    ' MonitorMenu_Disposed
    '
    ' close down monitor numbers shown to user to identify monitors to project on
    '-----------------------------------------------------------------------------
    Private Sub MonitorMenu_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonitorMenu.Disposed
        ' When the monitor menu is disposed, every monitor-number form still listed in
        ' ProjectionTools.arrMonIDs is closed.
        Dim f As MonitorID
        For Each f In ProjectionTools.arrMonIDs
            f.Close()
        Next f
    End Sub

    '------------------------------------------------------------------------------
    ' displayMonitorLabels
    ' show large form on all screens displaying the Monitor ID
    '-----------------------------------------------------------------------------
    Public Sub displayMonitorLabels()
        ' Shows the number forms on all known monitors and starts their 5000 ms auto-close timer.
        showMonitorIDForms(ProjectionTools.monitors)
    End Sub

    '----------------------------------------------------------------------------------
    ' onFMSConnectionFailing
    ' We couldn't connect to the FMS server-- tell the user and shut down projector
    '-----------------------------------------------------------------------------
    Public Sub onFMSConnectionFailing()
        ' A failed server connection is reported to the user, and the Projector closes through the
        ' normal closeAll path.
        Tools.addLog(" CS Connection Failed!!!")
        MsgBox("Connection with server failed. Please click OK, check your Internet connection and restart the Projector.", MsgBoxStyle.Critical, "Error")
        closeAll()
    End Sub
    Public Sub projectMonitor(ByVal deviceIndex As Integer)
        ' deviceIndex is 1-based, to match the numbering from EnumerateMonitors. For example, 2
        ' selects monitors(1). -1 passes Nothing, as the "all" menu entry does.
        If deviceIndex <> -1 Then
            deviceIndex = deviceIndex - 1
            ProjectionTools.projectMonitorHelper(ProjectionTools.monitors(deviceIndex).monitor)
        Else
            ProjectionTools.projectMonitorHelper(Nothing)
        End If
    End Sub

    Public Sub projectApplication(ByVal hwnd As Integer)
        ' The integer handle from the caller is wrapped in an IntPtr and sent through the same
        ' path as a menu choice.
        projectFromList(New System.IntPtr(hwnd))
    End Sub

    Public Sub stopProjection(ByVal userID As Integer, ByVal name As String)
        ' Projection stops locally in every case. The user is told only when the stopping userID
        ' differs from Preferences.userNo.
        ProjectionTools.stopProjectionHelper()
        If userID <> Preferences.userNo Then
            If Preferences.useInternalProjector Then
                FlashModule.sendNotification("SOMEONE_STOPPED_PROJECTION")
            Else
                Tools.setNotification(True, name + " has stopped your projection.", Tools.NT_NOTIFYING)
            End If
        End If
    End Sub




    '------------------------------------------------------------------------------
    ' projectRegion
    '-----------------------------------------------------------------------------
    Public Sub projectRegion(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        ' Preferences are updated first, because showRegionForm places the region form from those
        ' same values.
        updateRegionSettings(x, y, width, height)
        showRegionForm()
    End Sub
    '------------------------------------------------------------------------------
    ' projectionStoppedBySomeoneElse
    '------------------------------------------------------------------------------
    Private Sub projectionStoppedBySomeoneElse(Optional ByVal sender As System.Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
    End Sub
    '------------------------------------------------------------------------------
    ' updateRegionSettings
    '-----------------------------------------------------------------------------
    Private Sub updateRegionSettings(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        Preferences.RegionX = x
        Preferences.RegionY = y
        Preferences.RegionWidth = width
        Preferences.RegionHeight = height
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Unlike closeAll, projection is stopped here without a full reset before closing.
        ProjectionTools.stopProjectionHelper()
        Me.Close()
    End Sub

    Private Sub closeMe(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Target of the delayed call made in projectorClosing, used to retry the close.
        Me.Close()
    End Sub

    Private Sub mnuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStop.Click
        ' Stops projection but leaves the Projector open.
        ProjectionTools.stopProjectionHelper()

    End Sub

    ''' <summary>
    ''' Once the page has loaded, its loadFlash script is called with the five command-line fields
    ''' parsed in Load, in that order, followed by a fixed sixth value.
    ''' </summary>
    Private Sub CommunicatorContainer_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles CommunicatorContainer.DocumentCompleted
        ' Now we can start calling Flash the from JS.
        CommunicatorContainer.Document.InvokeScript("loadFlash", New Object() _
                                         {Tools.form1.userNo, Tools.form1.vsRtmp, _
                                             Tools.form1.vs, Tools.form1.vsPort, _
                                             Tools.form1.roomID, "4401"})
    End Sub
    ' ----------------
    '
    '  EXTERNALLY CALLED FUNCTIONS (Called from Flash. These are for Compatibility with old server)
    '
    ' ----------------
    Public Sub startOP_()
        ' Each method below is a thin public wrapper that forwards its arguments unchanged to the
        ' matching method here or in ProjectionTools, FlashModule or Tools.
        ProjectionTools.startOP()
    End Sub
    Public Sub endRoom_()
        FlashModule.endRoom()
    End Sub
    Public Sub projectionStarted_()
        ProjectionTools.projectionStarted()
    End Sub
    Public Sub showYourself_()
        FlashModule.showYourself()
    End Sub
    Public Sub projectFullScreen_()
        projectFullScreen()
    End Sub
    Public Sub getApplications_()
        getApplications()
    End Sub
    Public Sub displayMonitorLabels_()
        displayMonitorLabels()
    End Sub
    Public Sub anotherPresenterProjecting_()
        ProjectionTools.anotherPresenterProjecting()
    End Sub
    Public Sub onFMSConnectionFailing_()
        onFMSConnectionFailing()
    End Sub
    Public Sub addLog_(ByVal st As String)
        ' Lets the script side write lines into the Projector's own log.
        Tools.addLog(st)
    End Sub
    Public Sub projectMonitor_(ByVal deviceIndex As Integer)
        ' Uses the same 1-based index rule as projectMonitor, with -1 for all monitors.
        projectMonitor(deviceIndex)
    End Sub
    Public Sub projectApplication_(ByVal hwnd As Integer)
        projectApplication(hwnd)
    End Sub
    Public Sub stopProjection_(ByVal userID As Integer, ByVal name As String)
        ' The name is shown only in the external projector's notification text.
        stopProjection(userID, name)
    End Sub
    Public Sub sendDrawingSettings_(ByVal penColor As Integer, ByVal penThickness As Integer)
        FlashModule.sendDrawingSettings(penColor, penThickness)
    End Sub
    Public Sub projectRegion_(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        projectRegion(x, y, width, height)
    End Sub
    Public Sub sendCaptureSettings_(ByVal autoName As String, ByVal autoNameCounter As Integer, ByVal capturePrimaryOnly As Boolean, ByVal doAutoName As Boolean, ByVal uploadImmediately As Boolean)
        FlashModule.sendCaptureSettings(autoName, autoNameCounter, capturePrimaryOnly, doAutoName, uploadImmediately)
    End Sub
    Public Sub sendRoomSettings_(ByVal userNo As Integer, ByVal roomID As Integer, ByVal roomName As String, ByVal originIP As String, ByVal uploadServerIP As String, ByVal isOperator As Boolean, ByVal imageQuality As Integer, ByVal useInternalProjector As Boolean, ByVal regionX As Integer, ByVal regionY As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer, ByVal projectorX As Integer, ByVal projectorY As Integer, ByVal regionMaxWidth As Integer, ByVal regionMaxHeight As Integer)
        ' All sixteen room values are forwarded positionally, so their order must match
        ' FlashModule.sendRoomSettings exactly.
        FlashModule.sendRoomSettings(userNo, roomID, roomName, originIP, uploadServerIP, isOperator, imageQuality, useInternalProjector, regionX, regionY, regionWidth, regionHeight, projectorX, projectorY, regionMaxWidth, regionMaxHeight)
    End Sub
    Public Sub sendProjectionSettings_(ByVal useInternalProjector As Boolean, ByVal removeWallPaper As Boolean, ByVal noPenOnProjectedArea As Boolean, ByVal hideOtherWindows As Boolean, ByVal showOnlyVisibleWindows As Boolean, ByVal maxAttempts As Integer, ByVal reconnectDelay As Integer, ByVal listeningPort As Integer, ByVal projectParentWindows As Boolean, ByVal useDriver As Boolean, ByVal bitsPerPixel As Integer, ByVal minimizeConference As Boolean, ByVal disableAero As Boolean, ByVal securityPort As Integer)
        ' All fourteen projection settings are forwarded positionally, so their order must match
        ' FlashModule.sendProjectionSettings exactly.
        FlashModule.sendProjectionSettings(useInternalProjector, removeWallPaper, noPenOnProjectedArea, hideOtherWindows, showOnlyVisibleWindows, maxAttempts, reconnectDelay, listeningPort, projectParentWindows, useDriver, bitsPerPixel, minimizeConference, disableAero, securityPort)
    End Sub


End Class
