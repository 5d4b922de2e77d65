''' <summary>
''' Wraps a Process so its label reads process name, "-*", then the trimmed title of its main
''' window, read into a 255-character buffer. The private constructor ensures every instance has a
''' Process.
''' </summary>
Public Class MyProcInfo
    Public ProcInfo As Process
    Private Sub New()
    End Sub
    Public Sub New(ByVal objProcInfo As Process)
        Me.ProcInfo = objProcInfo
    End Sub
    Public Overrides Function ToString() As String
        Dim returnstring As String
        Dim appHnd As IntPtr
        appHnd = ProcInfo.MainWindowHandle
        returnstring = Space(255)
        GetWindowText(appHnd, returnstring, 255)
        returnstring = "*" + Trim(returnstring)
        Return ProcInfo.ProcessName + "-" + returnstring
    End Function
End Class
