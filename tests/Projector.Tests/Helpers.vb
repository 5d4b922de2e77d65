Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Projector's main form without its Load, which reads the launch parameter from the command
''' line: here that is the test host's. Session.open sets up what Load sets up.
''' </summary>
Friend Class TestForm
    Inherits MainForm
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    End Sub
End Class

''' <summary>The program in this process, connected to room 42 as an operator.</summary>
Friend Class Session
    Implements IDisposable

    Public Const ROOM As String = "42"
    Public ReadOnly form As MainForm = New TestForm()
    Public ReadOnly answers As New List(Of String)
    Private ReadOnly dialogs As New Windows.Forms.Timer With {.Interval = 100}
    Public answer As String = "OK"

    Public Sub New()
        Engine.clear()
        Tools.form1 = form
        Tools.myHwnd = form.Handle
        Tools.myProjectingContourForm = New ContourForm
        Tools.myDraftingContourForm = New ContourForm
        Tools.contourHwnd = Tools.myDraftingContourForm.Handle
        Tools.myDrawingForm = New DrawingForm
        Tools.desktopHwnd = Tools.GetEntireDesktopHwnd()
        Tools.myRegionSelector = New RegionSelector()
        Tools.myRegionSelector.init()
        ProjectionTools.monitors = Screen.AllScreens.Select(Function(s, i) New MonitorInfo(s, i + 1)).ToArray()
        FlashModule.alreadyNotified = False
        ProjectionTools.endIt = False
        ProjectionTools.mouseIsDown = False
        form.Show()
        FlashModule.sendProjectionSettings(False, False, False, False, False, 3, 1000, 5900, False, False, 16, False, False, 5901)
        FlashModule.sendRoomSettings(7, CInt(ROOM), "Math", "127.0.0.1", "127.0.0.1", True, 80, False, 100, 100, 400, 300, 200, 150, 1280, 1024)
        AddHandler dialogs.Tick, AddressOf answerDialogs
        dialogs.Start()
        pump(300)
    End Sub

    ' Projects the first monitor and waits until the engine has started and the room says so
    Public Sub projectFirstMonitor()
        form.projectMonitor_(1)
        Assert.NotNull(Engine.waitFor("start "))
        form.projectionStarted_()
    End Sub

    ' Answers any message box with the button named by answer, and keeps its caption
    Private Sub answerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name.Contains("MessageBox") Then
                answers.Add(f.Text)
                For Each b In f.Controls.OfType(Of Button)()
                    If b.Text.Replace("&", "") = answer Then b.PerformClick()
                Next
            End If
        Next
    End Sub

    Public Shared Sub pump(ByVal ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ' Clicks a control as the mouse would, through its protected handlers
    Public Shared Sub mouse(ByVal c As Control, ByVal handler As String, Optional ByVal x As Integer = 1, Optional ByVal y As Integer = 1)
        Dim args As Object = If(handler = "OnClick", EventArgs.Empty, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {args})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        pump(200)
        dialogs.Stop()
        ProjectionTools.closeOP()
        PrEvents.removeAllCaptureScreenReadyHandlers()
        PrEvents.removeAllCaptureRegionReadyHandlers()
        ProjectionTools.projecting = False
        Tools.drawingMode = False
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Dispose()
        Next
        Tools.frmRegion = Nothing
        Tools.mySettingsCapt = Nothing
    End Sub
End Class

''' <summary>What the capture engine stand-in wrote to its log beside itself.</summary>
Friend Module Engine
    Public ReadOnly logFile As String = Tools.baseDir & "MidaTroEngine.log"

    ' Closes any engine left from before through its window, waits until it is gone, then empties its log
    Public Sub clear()
        Dim until As DateTime = DateTime.Now.AddMilliseconds(5000)
        Do
            Dim window As IntPtr = Tools.FindWindow(Nothing, "Projector Tray Icon" & Session.ROOM)
            If window = IntPtr.Zero OrElse DateTime.Now > until Then Exit Do
            Tools.PostMessage(window, Tools.WM_CLOSE, IntPtr.Zero, IntPtr.Zero)
            Thread.Sleep(200)
        Loop
        IO.File.Delete(logFile)
    End Sub

    ' Waits for the engine to log a line that starts with the text, and returns it
    Public Function waitFor(ByVal text As String, Optional ByVal ms As Integer = 8000) As String
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Dim found = lines().FirstOrDefault(Function(l) l.StartsWith(text))
            If found IsNot Nothing OrElse DateTime.Now > until Then Return found
            Session.pump(100)
        Loop
    End Function

    Public Function lines() As String()
        Try
            Return IO.File.ReadAllLines(logFile)
        Catch ex As IO.IOException
            Return {}
        End Try
    End Function

    ' The start fields after the projector's and the conference window's handles
    Public Function fieldsAfterHandles(ByVal startLine As String) As String
        Return String.Join(";", startLine.Split(";"c).Skip(3))
    End Function
End Module

''' <summary>The Projector run in its own process: alone, or through the live-room stand-in.</summary>
Friend Class Program
    Implements IDisposable

    Public Const LAUNCH As String = "x~!7~!live~!127.0.0.1~!1935~!42"
    Public Const PROJECTION_SETTINGS As String = "sendProjectionSettings_ False False False False False 3 1000 5900 False False 16 False False 5901"
    Public Const ROOM_SETTINGS As String = "sendRoomSettings_ 7 42 Math 127.0.0.1 127.0.0.1 True 80 False 100 100 400 300 200 150 1280 1024"
    Private ReadOnly p As Process
    Private ReadOnly output As Task(Of String)

    Public Sub New(ByVal exe As String, ByVal param As String)
        Engine.clear()
        Dim info As New ProcessStartInfo("mono", Tools.baseDir & exe & If(param = "", "", " """ & param & """"))
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        p = Process.Start(info)
        output = p.StandardOutput.ReadToEndAsync()
    End Sub

    ' Makes the page's calls, one a line, through the live-room stand-in
    Public Sub calls(ParamArray lines() As String)
        For Each line In lines
            p.StandardInput.WriteLine(line)
        Next
        p.StandardInput.Flush()
    End Sub

    Public Function exited(ByVal ms As Integer) As Boolean
        Return p.WaitForExit(ms)
    End Function

    Public Function printed() As String
        exited(10000)
        Return If(output.IsCompleted, output.Result, "")
    End Function

    ' Waits for the "Error" message box, closes it, and tells whether the program then ended without a fault
    Public Function closesAfterTheErrorBox() As Boolean
        Dim errorBox As IntPtr = waitForWindow("Error", 8000)
        If errorBox = IntPtr.Zero Then Return False
        Tools.PostMessage(errorBox, Tools.WM_CLOSE, IntPtr.Zero, IntPtr.Zero)
        Return exited(8000) AndAlso p.ExitCode = 0
    End Function

    Public Shared Function waitForWindow(ByVal title As String, ByVal ms As Integer) As IntPtr
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Dim h As IntPtr
        Do
            h = Tools.FindWindow(Nothing, title)
            If h <> IntPtr.Zero OrElse DateTime.Now > until Then Return h
            Thread.Sleep(100)
        Loop
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not p.HasExited Then p.Kill()
        Engine.clear()
    End Sub
End Class
