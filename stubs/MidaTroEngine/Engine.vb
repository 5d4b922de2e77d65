''' <summary>
''' Stand-in for the capture engine that the Projector launches from its folder. It takes the 13
''' ';'-separated fields that startOP passes, keeps a hidden window titled "Projector Tray Icon" and
''' the room id (the window sendMsgToOP looks for), writes one line per event to MidaTroEngine.log
''' beside itself, and exits on WM_CLOSE. It captures and sends nothing.
''' </summary>
Public Class Engine
    Inherits Form

    Private Const WM_CLOSE As Integer = 16
    Private Shared ReadOnly logFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MidaTroEngine.log")

    Public Shared Sub Main(ByVal args() As String)
        Dim fields As String = String.Join(" ", args)
        Dim tray As New Engine()
        tray.Text = "Projector Tray Icon" & fields.Split(";"c)(0)
        tray.CreateHandle()
        log("start " & fields)
        Application.Run()
    End Sub

    Private Shared Sub log(ByVal line As String)
        IO.File.AppendAllText(logFile, line & Environment.NewLine)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg >= WM_CLOSE AndAlso m.Msg < &H2000 AndAlso (m.Msg = WM_CLOSE OrElse m.Msg >= &H400) Then
            log("message " & m.Msg & " " & m.WParam.ToInt64())
        End If
        If m.Msg = WM_CLOSE Then
            Application.Exit()
            Return
        End If
        MyBase.WndProc(m)
    End Sub
End Class
