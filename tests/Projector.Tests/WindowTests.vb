''' <summary>The main window itself: tabs, closing, the log and showing itself.</summary>
Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' Each test builds its own Session here, and Dispose releases it when the test ends.
    ''' </summary>
    Private ReadOnly s As New Session()

    Public Sub Dispose() Implements IDisposable.Dispose
        s.Dispose()
    End Sub

    <Fact>
    Public Sub TheTabsResizeTheWindow()
        ' Selecting the second tab makes the window 168 high and the tab control 135, and the
        ' first tab gives 130 and 97, so the window stays 33 pixels taller than the tabs.
        s.form.TabControl1.SelectedIndex = 1
        Assert.Equal({168, 135}, {s.form.Height, s.form.TabControl1.Height})
        s.form.TabControl1.SelectedIndex = 0
        Assert.Equal({130, 97}, {s.form.Height, s.form.TabControl1.Height})
    End Sub

    <Fact>
    Public Sub MovingTheMouseOntoTheWindowLeavesItOpen()
        ' The point (20, 40) is in client coordinates, so the cursor lands inside the window
        ' before messages are pumped.
        Cursor.Position = s.form.PointToScreen(New Drawing.Point(20, 40))
        Session.pump(1000)
        Assert.False(s.form.IsDisposed)
        Assert.True(s.form.Visible)
    End Sub

    <Fact>
    Public Sub ClosingWhileProjectingTellsThePageAndAsksFirst()
        s.projectFirstMonitor()

        ' Answering "No" asks exactly once and leaves the form and the projection alive, though
        ' FlashModule is already notified.
        s.answer = "No"
        s.form.Close()
        Assert.True(FlashModule.alreadyNotified)
        Session.pump(1000)
        Assert.Single(s.answers)
        Assert.False(s.form.IsDisposed)
        Assert.True(ProjectionTools.projecting)

        ' "Yes" adds a second answer, and "message 16" must arrive before the form is disposed.
        s.answer = "Yes"
        s.form.Close()
        Session.pump(1000)
        Assert.Equal(2, s.answers.Count)
        Assert.NotNull(Engine.waitFor("message 16"))
        Assert.True(s.form.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheTrayMenuStopsTheProjectionAndExits()
        s.projectFirstMonitor()
        s.form.mnuStop.PerformClick()
        Assert.NotNull(Engine.waitFor("message 16"))
        Assert.False(ProjectionTools.projecting)
        s.form.mnuExit.PerformClick()
        Session.pump(1000)
        Assert.True(s.form.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheLogGoesToItsFileAndTheLogWindow()
        ' The GUID makes the line unique, so finding it last proves this call wrote it.
        Dim marker As String = "marker " & Guid.NewGuid().ToString()
        s.form.addLog_(marker)
        Assert.EndsWith(" : " & marker, IO.File.ReadAllLines(Tools.logDir & "projectorInterfaceLog.txt").Last())
        ' The log window's text begins with the file's newest line.
        Assert.StartsWith(IO.File.ReadAllLines(Tools.logDir & "projectorInterfaceLog.txt").Last(), Tools.myLogForm.output.Text)
    End Sub

    <Fact>
    Public Sub ShowYourselfRestoresTheWindow()
        ' Minimizing first shows that showYourself_ really restores the window.
        s.form.WindowState = FormWindowState.Minimized
        s.form.showYourself_()
        Assert.Equal(FormWindowState.Normal, s.form.WindowState)
    End Sub
End Class
