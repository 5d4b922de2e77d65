<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegionSelector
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
    Friend WithEvents image As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.image = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'image
        '
        Me.image.Location = New System.Drawing.Point(0, 0)
        Me.image.Name = "image"
        Me.image.Size = New System.Drawing.Size(40, 40)
        Me.image.TabIndex = 0
        Me.image.TabStop = False
        '
        'RegionSelector
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(64, 64)
        Me.Controls.Add(Me.image)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "RegionSelector"
        Me.ShowInTaskbar = False
        Me.Text = "RegionSelector"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
