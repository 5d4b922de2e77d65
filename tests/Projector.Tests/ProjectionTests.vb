''' <summary>
''' Projecting, stopping and drawing through the main form in this process, with the capture
''' engine stand-in as the engine.
''' </summary>
Public Class ProjectionTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets a fresh Session (old engine closed,
    ''' log emptied, both settings sent). Dispose tears it down again.
    ''' </summary>
    Private ReadOnly s As New Session()

    Public Sub Dispose() Implements IDisposable.Dispose
        s.Dispose()
    End Sub

    ''' <summary>
    ''' Waits up to eight seconds for the engine's start line and returns its fields after the first
    ''' three.
    ''' </summary>
    Private Function startFields() As String
        Return Engine.fieldsAfterHandles(Engine.waitFor("start "))
    End Function

    <Fact>
    Public Sub MonitorLabelsShowOnEachScreenForFiveSeconds()
        s.form.displayMonitorLabels_()
        ' There is one MonitorID label per screen. labels(1) needs a second screen.
        Dim labels = ProjectionTools.arrMonIDs.Cast(Of MonitorID)().ToList()
        Assert.Equal(Screen.AllScreens.Length, labels.Count)
        Assert.All(labels, Sub(l) Assert.True(l.Visible))
        Assert.Equal(Screen.AllScreens(1).Bounds, labels(1).screen.Bounds)
        ' Half a second after the five-second display, every label must be disposed, not merely
        ' hidden.
        Session.pump(5500)
        Assert.All(labels, Sub(l) Assert.True(l.IsDisposed))
    End Sub

    <Fact>
    Public Sub TheRegionWindowProjectsTheAreaItCovers()
        s.form.projectRegion_(50, 60, 400, 300)
        Dim region As RegionForm = Tools.frmRegion
        Assert.True(region.Visible)
        Assert.Equal(New Drawing.Point(50, 60), region.Location)
        region.btnProject.PerformClick()
        Assert.False(region.Visible)
        Assert.Equal({region.Left, region.Top, region.Width}, {Preferences.RegionX, Preferences.RegionY, Preferences.RegionWidth})
        ' Kind 0 with the drafting contour's handle means the region is projected through the
        ' contour form laid over it.
        Assert.Equal("0;1;1;1;0;5900;5901;1234;0;" & Tools.myDraftingContourForm.Handle.ToString(), startFields())
        ' The contour covers the region window less a 28-pixel top strip. At 50,60 with 400 by
        ' 300, that would be 50, 88, 400, 272.
        Assert.Equal(New Rectangle(region.Left, region.Top + 28, region.Width, region.Height - 28), Tools.myDraftingContourForm.Bounds)
    End Sub

    <Fact>
    Public Sub TheApplicationListHoldsTheVisibleTitledWindows()
        Using notes As New Form With {.Text = "Notes", .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(300, 300, 300, 200)},
              hidden As New Form With {.Text = "Hidden"}
            notes.Show()
            ' Reading Handle creates the window without showing it, so the window exists but must
            ' stay out of the list.
            Dim ignored As IntPtr = hidden.Handle
            Session.pump(300)
            s.form.getApplications_()
            ' Titles come back with trailing NUL characters, hence the trim. The keys are window
            ' handles, and the program's own "Math-Projector" window is listed too.
            Dim titles = Tools.applications.Cast(Of AppInfo)().ToDictionary(Function(a) a.hwnd, Function(a) a.title.TrimEnd(ChrW(0)))
            Assert.Equal("Notes", titles(notes.Handle))
            Assert.Equal("Math-Projector", titles(s.form.Handle))
            Assert.False(titles.ContainsKey(hidden.Handle))

            ' Clicking a list entry starts the engine on that window, as kind 0 with its handle.
            Tools.applications.Cast(Of AppInfo)().First(Function(a) a.hwnd = notes.Handle).onClick(Nothing, Nothing)
            Assert.Equal("0;0;1;1;0;5900;5901;1234;0;" & notes.Handle.ToString(), startFields())
        End Using
    End Sub

    <Fact>
    Public Sub TheWandProjectsTheWindowDroppedOn()
        Using target As New Form With {.Text = "Target", .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(600, 500, 320, 240)}
            target.Show()
            Session.pump(300)
            ' The wand drag is driven by hand. The cursor is placed first, then MyWndProc receives
            ' a WM_MOUSEMOVE to read where the mouse is.
            Session.mouse(s.form.projectWand, "OnMouseDown")
            Cursor.Position = New Drawing.Point(s.form.Left + 20, s.form.Top + 20)
            Session.pump(200)
            Tools.MyWndProc(Message.Create(Tools.myHwnd, Tools.WM_MOUSEMOVE, IntPtr.Zero, IntPtr.Zero))
            ' While the mouse is over the program's own window, that window is not the one picked.
            Assert.NotEqual(s.form.Handle, ProjectionTools.pointedWindowHwnd)
            ' The point 700,600 lies inside Target, which spans 600 to 920 across and 500 to 740
            ' down.
            Cursor.Position = New Drawing.Point(700, 600)
            Session.pump(200)
            Tools.MyWndProc(Message.Create(Tools.myHwnd, Tools.WM_MOUSEMOVE, IntPtr.Zero, IntPtr.Zero))
            Assert.Equal(target.Handle, ProjectionTools.pointedWindowHwnd)
            Dim rect As ProjectionTools.RECT2
            Tools.GetWindowRect(target.Handle, rect)
            ' While dragging, the drafting contour outlines exactly the window under the mouse.
            Assert.Equal(Rectangle.FromLTRB(rect.left, rect.top, rect.right, rect.bottom), Tools.myDraftingContourForm.Bounds)
            Assert.True(Tools.myDraftingContourForm.Visible)

            ' Releasing the button hides the outline and projects the pointed window, keeping its
            ' title.
            Tools.MyWndProc(Message.Create(Tools.myHwnd, Tools.WM_LBUTTONUP, IntPtr.Zero, IntPtr.Zero))
            Assert.False(Tools.myDraftingContourForm.Visible)
            Assert.Equal("0;0;1;1;0;5900;5901;1234;0;" & target.Handle.ToString(), startFields())
            Assert.Equal("Target", ProjectionTools.projectedAreaTitle.Trim().TrimEnd(ChrW(0)))
        End Using
    End Sub

    <Fact>
    Public Sub AProjectionIsOutlinedAndFollowsTheEngineMessages()
        s.form.projectMonitor_(1)
        Dim screen0 As Rectangle = Screen.AllScreens(0).Bounds
        ' Until projectionStarted_ arrives, the label reads "Connecting..." and the projecting
        ' contour is already shown around the whole first screen.
        Assert.Equal("Connecting...", s.form.notificationLabel.Text)
        Assert.True(s.form.stopProjectionButton.Visible)
        Assert.True(Tools.myProjectingContourForm.Visible)
        Assert.Equal(screen0, Tools.myProjectingContourForm.Bounds)
        Assert.NotNull(Engine.waitFor("start "))

        s.form.projectionStarted_()
        Assert.True(ProjectionTools.projecting)
        Assert.Equal("Showing: " & ProjectionTools.projectedAreaTitle, s.form.notificationLabel.Text)
        ' The pen box appears only once the room reports the projection as started.
        Assert.True(Tools.myProjectingContourForm.penBox.Visible)

        ' Engine message WM_USER+6 switches the label to the suspended text and WM_USER+7 switches
        ' it back. WM_USER+8 clears driverIsBeingUsed.
        Tools.MyWndProc(Message.Create(Tools.myHwnd, Tools.WM_USER + 6, IntPtr.Zero, IntPtr.Zero))
        Assert.Equal("Projection suspended - window not in focus", s.form.notificationLabel.Text)
        Tools.MyWndProc(Message.Create(Tools.myHwnd, Tools.WM_USER + 7, IntPtr.Zero, IntPtr.Zero))
        Assert.Equal("Showing: " & ProjectionTools.projectedAreaTitle, s.form.notificationLabel.Text)
        Tools.MyWndProc(Message.Create(Tools.myHwnd, Tools.WM_USER + 8, IntPtr.Zero, IntPtr.Zero))
        Assert.False(ProjectionTools.driverIsBeingUsed)
    End Sub

    <Fact>
    Public Sub TheProjectionSettingsFromThePageReachTheEngine()
        ' The second, sixth and seventh values land in Preferences. The start line then carries
        ' 6000 and 6001 where the defaults gave 5900 and 5901, and its first five fields change
        ' with the flags.
        s.form.sendProjectionSettings_(False, True, False, True, True, 7, 900, 6000, False, True, 24, False, False, 6001)
        Assert.Equal({"True", "7", "900"}, {Preferences.ShowOnlyVisibleWindowsInList.ToString(), Preferences.maxTryingToConnect.ToString(), Preferences.tryingToConnectInterval.ToString()})
        s.form.projectMonitor_(1)
        Assert.Equal("1;1;0;1;1;6000;6001;1234;1;1;1", startFields())
    End Sub

    <Fact>
    Public Sub TheStopButtonClosesTheEngineAndClearsTheProjection()
        s.projectFirstMonitor()
        ' Stopping logs WM_CLOSE at the engine and then clears the projecting flag, the stop
        ' button, the label and the outline with its pen box.
        s.form.stopProjectionButton.PerformClick()
        Assert.NotNull(Engine.waitFor("message 16"))
        Assert.False(ProjectionTools.projecting)
        Assert.False(s.form.stopProjectionButton.Visible)
        Assert.False(s.form.notificationLabel.Visible)
        Assert.False(Tools.myProjectingContourForm.Visible)
        Assert.False(Tools.myProjectingContourForm.penBox.Visible)
    End Sub

    <Fact>
    Public Sub StoppingWhenNotProjectingDoesNothing()
        ' The button is made visible by hand, so if it is still visible afterwards,
        ' stopProjectionHelper did nothing. The empty log shows that no engine was sent anything.
        s.form.stopProjectionButton.Visible = True
        ProjectionTools.stopProjectionHelper()
        Assert.True(s.form.stopProjectionButton.Visible)
        Assert.Empty(Engine.lines())
    End Sub

    <Fact>
    Public Sub SomeoneElseStoppingTheProjectionIsShown()
        s.projectFirstMonitor()
        ' A stop from id 8 under the name Ann closes the engine as well and names her in the
        ' label.
        s.form.stopProjection_(8, "Ann")
        Assert.NotNull(Engine.waitFor("message 16"))
        Assert.Equal("Ann has stopped your projection.", s.form.notificationLabel.Text)
        Assert.True(s.form.notificationLabel.Visible)
    End Sub

    <Fact>
    Public Sub ThePenDrawsOnTheProjectedAreaInTheRoomsColour()
        ' &HFF0000 is red. DrawingForm makes it opaque, so the strokes must match Color.Red
        ' exactly.
        s.form.sendDrawingSettings_(&HFF0000, 6)
        s.form.projectMonitor_(1)
        s.form.projectionStarted_()
        Session.mouse(Tools.myProjectingContourForm.penBox, "OnClick")
        Dim drawing As DrawingForm = Tools.myDrawingForm
        Assert.True(Tools.drawingMode)
        Assert.True(drawing.Visible)
        Dim area As Rectangle = Screen.AllScreens(0).Bounds
        ' The drawing form covers the first screen less DRAWING_MENU_HEIGHT at the top, which
        ' leaves the strip holding the pen box to the contour form.
        Assert.Equal(Rectangle.FromLTRB(area.Left, area.Top + Tools.DRAWING_MENU_HEIGHT, area.Right, area.Bottom), drawing.Bounds)
        Assert.Same(Tools.noPenPic, s.form.penButton.Image)
        Session.pump(300)
        ' Two hit tests check the layering. At 100,100 into the screen the drawing form takes the
        ' mouse, because its whole area shows a snapshot. At the pen box the contour form does,
        ' because its region includes the box.
        Assert.Equal(drawing.Handle, Tools.WindowFromPoint(New Tools.POINT With {.x = area.Left + 100, .y = area.Top + 100}))
        Dim pen As Drawing.Point = Tools.myProjectingContourForm.PointToScreen(Tools.myProjectingContourForm.penBox.Location + New Size(5, 5))
        Assert.Equal(Tools.myProjectingContourForm.Handle, Tools.WindowFromPoint(New Tools.POINT With {.x = pen.X, .y = pen.Y}))

        ' A stroke goes from 10,10 to 110,10 with thickness 6, so its midpoint 60,10 must be red
        ' in what the form paints.
        Session.mouse(drawing, "OnMouseDown", 10, 10)
        Session.mouse(drawing, "OnMouseMove", 110, 10)
        Using shot As New Bitmap(drawing.Width, drawing.Height)
            drawing.DrawToBitmap(shot, New Rectangle(0, 0, drawing.Width, drawing.Height))
            Assert.Equal(Color.Red.ToArgb(), shot.GetPixel(60, 10).ToArgb())
        End Using

        ' The second click turns drawing off, clears and hides the drawing form and restores the
        ' pen image.
        Session.mouse(Tools.myProjectingContourForm.penBox, "OnClick")
        Assert.False(Tools.drawingMode)
        Assert.False(drawing.Visible)
        Assert.Same(Tools.penPic, Tools.myProjectingContourForm.penBox.Image)
    End Sub
End Class
