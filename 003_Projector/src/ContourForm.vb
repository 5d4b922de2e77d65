''' <summary>
''' Borderless, topmost form that outlines an area. Like MonitorID, its region is cut to the shape
''' it shows: here a frame around the area, plus the pen toggle (penBox) in its top left corner.
''' </summary>
Public Class ContourForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents penBox As System.Windows.Forms.PictureBox

    ' Frame thickness in pixels
    Private Const FRAME_WIDTH As Integer = 4

    Public Sub New()
        MyBase.New()
        Me.penBox = New System.Windows.Forms.PictureBox
        Me.penBox.Location = New System.Drawing.Point(FRAME_WIDTH, FRAME_WIDTH)
        Me.penBox.Size = New System.Drawing.Size(24, 24)
        Me.penBox.SizeMode = PictureBoxSizeMode.StretchImage
        Me.penBox.BackColor = System.Drawing.Color.White
        Me.penBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.penBox.Image = Tools.penPic
        Me.penBox.Visible = False
        Me.Controls.Add(Me.penBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "Contour"
        Me.TopMost = True
        resetPen(Tools.CONTOUR_SELECTING)
    End Sub

    'Places the form on the area
    Public Sub resizeWindow(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        Me.Bounds = New Rectangle(x, y, width, height)
    End Sub

    'Picks the look: CONTOUR_SELECTING while a window is chosen, CONTOUR_PROJECTING around what is projected
    Public Sub resetPen(ByVal n As Integer)
        Me.BackColor = IIf(n = Tools.CONTOUR_PROJECTING, Color.Orange, Color.Red)
    End Sub

    'Shows the form and cuts it to the outline of its area
    Public Sub draw()
        Me.Show()
        Dim outline As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
        outline.Exclude(New Rectangle(FRAME_WIDTH, FRAME_WIDTH, Me.Width - 2 * FRAME_WIDTH, Me.Height - 2 * FRAME_WIDTH))
        If penBox.Visible Then outline.Union(penBox.Bounds)
        Me.Region = outline
        Me.Refresh()
    End Sub

    Public Sub hideNow()
        Me.Hide()
    End Sub

    Private Sub penBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles penBox.Click
        penButton_clicked()
    End Sub

    Private Sub penBox_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles penBox.VisibleChanged
        If Me.Visible Then draw()
    End Sub

    'Turns drawing on the projected area on and off
    Public Sub penButton_clicked()
        Tools.drawingMode = Not Tools.drawingMode
        If Tools.drawingMode Then
            ' The drawing form lies in front, below the strip at the top that holds the pen box
            Tools.myDrawingForm.Bounds = Rectangle.FromLTRB(selectedRegion.left, selectedRegion.top + Tools.DRAWING_MENU_HEIGHT, selectedRegion.right, selectedRegion.bottom)
            Tools.myDrawingForm.Show()
        Else
            Tools.myDrawingForm.clear()
            Tools.myDrawingForm.Hide()
        End If
        Dim pic As Image = IIf(Tools.drawingMode, Tools.noPenPic, Tools.penPic)
        Me.penBox.Image = pic
        form1.penButton.Image = pic
    End Sub
End Class
