' Shows a captured bitmap in a window sized to fit it and flashes the close button's background on
' a timer to draw attention to it.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.drawing
Public Class ImagePreviewForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Public Sub showImage(ByVal b As Bitmap)
        imagePreviewBox.Image = b
        imagePreviewBox.Width = b.Width
        imagePreviewBox.Height = b.Height
        ' The extra 2 and 25 leave room for the form's borders and title bar around the picture
        ' box.
        Me.Width = b.Width + 2
        Me.Height = b.Height + 25
        Me.Show()
        Timer1.Enabled = True
    End Sub
    Private bgColorDark As Boolean = True
    Private bgcol1 As drawing.color = Color.FromArgb(255, 192, 128)
    Private bgcol2 As drawing.color = Color.Silver
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick swaps between the two colors, starting with bgcol1.
        Me.Button1.BackColor = IIf(bgColorDark, bgcol1, bgcol2)
        bgColorDark = Not bgColorDark
    End Sub
End Class
