Imports System.Runtime.InteropServices

''' <summary>
''' Borderless topmost overlay at 0,0 showing the screenshot, on which the user drags a rectangle.
''' </summary>
Public Class RegionSelector

    Public myPen As Pen
    Private drawing As Boolean = False 'drawing a rect?
    Public thickness As Single = 3 'thickness of the pen

    Private X0 As Integer    'starting location
    Private Y0 As Integer
    Private X1 As Integer    'upper left corner
    Private Y1 As Integer
    Private X2 As Integer    'lower right corner
    Private Y2 As Integer

    Private entireDesktopWidth As Integer
    Private entireDesktopHeight As Integer
    Private curCursor As Cursor

    Private drawingGraphics As Graphics

    Private selectedArea As ProjectionTools.RECT2

    Private Sub RegionSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Console.WriteLine("show")
        Me.Cursor = Cursors.Cross
    End Sub

    Public Sub init()
        myPen = New Pen(Color.Red, thickness)     'color of the line

        'get entire desktop
        Dim desktopArea As ProjectionTools.RECT2
        desktopArea = New ProjectionTools.RECT2()
        Tools.GetWindowRect(Tools.desktopHwnd, desktopArea)

        ' Right and bottom are used as width and height, which holds only while the desktop's left
        ' and top are 0.
        Me.entireDesktopWidth = desktopArea.right
        Me.entireDesktopHeight = desktopArea.bottom
    End Sub

    Public Sub startSelection(ByVal worked As Boolean)
        ' CaptureTools.bmp must be captured before this is called.
        image.Image = CaptureTools.bmp                       'set the background
        Me.Width = CaptureTools.bmp.Width                    'resize self and picture
        Me.Height = CaptureTools.bmp.Height
        image.Width = Me.Width
        image.Height = Me.Height
        Me.Top = 0                                           'set self top left
        Me.Left = 0
        Me.Show()
    End Sub

    'override to allow for negative lines
    '  instead of having one point at the top left, another at bottom right
    '  allow for things like this top right corner ,  bottom left corner
    Private Sub calculateCoordinates(ByVal x As Single, ByVal y As Single)
        ' E.g. starting at X0 = 200 and dragging to x = 50 gives X1 = 50 and X2 = 200.
        If x < X0 Then
            X1 = CInt(x)        'new x is on left of old x
            X2 = X0
        Else
            X1 = X0
            X2 = CInt(x)        'otherrwise old x is on left of new x from mouse position
        End If

        If y < Y0 Then
            Y1 = CInt(y)  'new y is on top of old y
            Y2 = Y0
        Else
            Y1 = Y0
            Y2 = CInt(y)
        End If
    End Sub

    Private Sub image_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles image.MouseDown
        ' A second button press during a drag does not move the start point.
        If drawing = False Then
            drawing = True
            X0 = e.X
            Y0 = e.Y
        End If
    End Sub

    Private Sub image_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles image.MouseMove
        If drawing = False Then Return

        ' Erases the previous rectangle, grown by the pen thickness because the pen straddles the
        ' edge. Update repaints now, so the erase finishes before the new rectangle is drawn.
        image.Invalidate(Rectangle.FromLTRB(CInt(Me.X1 - Me.thickness), CInt(Me.Y1 - Me.thickness), _
                                                CInt(Me.X2 + Me.thickness), CInt(Me.Y2 + Me.thickness)))
        image.Update()

        Me.calculateCoordinates(e.X, e.Y)
        ' Drawn outside Paint, so any repaint wipes it; it must be redrawn on every move.
        Using g As Graphics = image.CreateGraphics
            g.DrawRectangle(Me.myPen, Rectangle.FromLTRB(Me.X1, Me.Y1, Me.X2, Me.Y2))
        End Using
    End Sub

    Private Sub image_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles image.MouseUp
        ' Refresh clears the red rectangle so it is not left on the image next time.
        Me.Hide()
        Me.drawing = False
        image.Refresh()

        Me.calculateCoordinates(e.X, e.Y)
        ' Picture coordinates, which match the screenshot pixels because the form sits at 0,0 at
        ' the bitmap's size.
        Tools.selectedRegion.left = X1
        Tools.selectedRegion.top = Y1
        Tools.selectedRegion.right = X2
        Tools.selectedRegion.bottom = Y2

        PrEvents.raiseCaptureRegionReady(True)      'ready for projection or capture
    End Sub
End Class
