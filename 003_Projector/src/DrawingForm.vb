''' <summary>
''' Overlay on the projected area, showing what lay beneath it when it appeared: the user draws on it
''' with the mouse in the room's pen colour and thickness.
''' </summary>
Public Class DrawingForm
    Inherits System.Windows.Forms.Form

    Private strokes As Bitmap
    Private lastPoint As Drawing.Point
    Private penDown As Boolean = False

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "Drawing"
        Me.TopMost = True
        Me.Cursor = Cursors.Cross
        Me.DoubleBuffered = True
    End Sub

    'Just before it appears, takes a picture of its area to show beneath the strokes, so that the
    'whole area takes the mouse
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If value Then
            Dim beneath As New Bitmap(Math.Max(1, Me.Width), Math.Max(1, Me.Height))
            Using g As Graphics = Graphics.FromImage(beneath)
                g.CopyFromScreen(Me.Location, Drawing.Point.Empty, beneath.Size)
            End Using
            Me.BackgroundImage = beneath
        End If
        MyBase.SetVisibleCore(value)
    End Sub

    'Wipes the drawing
    Public Sub clear()
        strokes = Nothing
        Me.Invalidate()
    End Sub

    Private Sub DrawingForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        penDown = True
        lastPoint = e.Location
    End Sub

    Private Sub DrawingForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If Not penDown Then Return
        If strokes Is Nothing OrElse strokes.Size <> Me.ClientSize Then
            strokes = New Bitmap(Math.Max(1, Me.ClientSize.Width), Math.Max(1, Me.ClientSize.Height))
        End If
        ' penColor is an RGB value (&HRRGGBB), so the colour is made opaque here.
        Using g As Graphics = Graphics.FromImage(strokes), p As New Pen(Color.FromArgb(255, Color.FromArgb(Preferences.penColor)), Preferences.penThickness)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            p.StartCap = Drawing2D.LineCap.Round
            p.EndCap = Drawing2D.LineCap.Round
            g.DrawLine(p, lastPoint, e.Location)
        End Using
        lastPoint = e.Location
        Me.Invalidate()
    End Sub

    Private Sub DrawingForm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        penDown = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If strokes IsNot Nothing Then e.Graphics.DrawImageUnscaled(strokes, 0, 0)
    End Sub
End Class
