Imports System.Drawing.Drawing2D
''' <summary>
''' Borderless, topmost form that shows only the outline of the monitor's number.
''' </summary>
Public Class MonitorID
    Public screen As Screen
    Public id As Integer

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim path As New GraphicsPath(FillMode.Alternate)
        Dim family As New FontFamily("Arial")
        Dim emSize As Integer = 200
        Dim origin As New Drawing.Point(10, 10)
        Dim format As StringFormat = StringFormat.GenericDefault

        ' The form's region is cut to the digit outline, so the black body is hidden.
        path.AddString(CStr(id), family, FontStyle.Bold, emSize, origin, format)
        Me.Region = New Region(path)
        path.Dispose()
        family.Dispose()
    End Sub
End Class
