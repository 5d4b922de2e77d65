''' <summary>
''' Supplies a list entry for one monitor, or for all monitors when monitor is Nothing. ToString
''' gives the label and logs the device name on each call; onClick projects that target through
''' projectMonitorHelper.
''' </summary>
Public Class MonitorInfo
    Public monitor As Screen
    Public id As Integer
    Public Sub New(ByRef m As Screen, ByVal i As Integer)
        monitor = m
        id = i
    End Sub
    Public Overrides Function ToString() As String

        Dim returnString As String = ""
        If monitor Is Nothing Then
            returnString = "Both Monitors"
        Else
            addLog("Found new display: " & monitor.DeviceName)
            returnString = "Monitor " & id
        End If
        Return returnString
    End Function
    Public Sub onClick(ByVal sender As Object, ByVal e As EventArgs)
        projectMonitorHelper(monitor)
    End Sub
End Class
