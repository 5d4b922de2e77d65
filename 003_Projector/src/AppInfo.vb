Imports System.Net.Sockets
Imports System.Threading.Thread
Public Class AppInfo
    ' Holds the information to launch an app: its hwnd and title
    Public hwnd As IntPtr
    Public title As String
    ''' <summary>
    ''' Prevents creating an entry without a window handle.
    ''' </summary>
    Private Sub New()
    End Sub
    Public Sub New(ByVal h As IntPtr, ByVal t As String)
        Me.hwnd = h
        Me.title = t
    End Sub
    ''' <summary>
    ''' List controls show the window title.
    ''' </summary>
    Public Overrides Function toString() As String
        Return title
    End Function
    ''' <summary>
    ''' Event handler signature, so it can be attached to a click event.
    ''' </summary>
    Public Sub onClick(ByVal sender As Object, ByVal e As EventArgs)
        Tools.form1.projectFromList(Me.hwnd)
    End Sub
End Class
