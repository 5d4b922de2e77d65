Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.drawing
Partial Class ImagePreviewForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents imagePreviewBox As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.imagePreviewBox = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'imagePreviewBox
        '
        Me.imagePreviewBox.Location = New System.Drawing.Point(0, 0)
        Me.imagePreviewBox.Name = "imagePreviewBox"
        Me.imagePreviewBox.Size = New System.Drawing.Size(64, 64)
        Me.imagePreviewBox.TabIndex = 0
        Me.imagePreviewBox.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.Location = New System.Drawing.Point(8, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "close"
        '
        'Timer1
        '
        Me.Timer1.Interval = 700
        '
        'ImagePreviewForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(192, 174)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.imagePreviewBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "ImagePreviewForm"
        Me.Text = "Image Preview"
        Me.ResumeLayout(False)

    End Sub

End Class
