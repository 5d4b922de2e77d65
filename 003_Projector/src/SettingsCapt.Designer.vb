<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsCapt
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents okButton As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents doAutoName As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents autoName As System.Windows.Forms.TextBox
    Friend WithEvents capturePrimaryOnly As System.Windows.Forms.CheckBox
    Friend WithEvents gr1 As System.Windows.Forms.GroupBox
    Friend WithEvents uploadImmediately As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SettingsCapt))
        Me.gr1 = New System.Windows.Forms.GroupBox
        Me.uploadImmediately = New System.Windows.Forms.CheckBox
        Me.autoName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.doAutoName = New System.Windows.Forms.CheckBox
        Me.capturePrimaryOnly = New System.Windows.Forms.CheckBox
        Me.okButton = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.gr1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gr1
        '
        Me.gr1.Controls.Add(Me.uploadImmediately)
        Me.gr1.Controls.Add(Me.autoName)
        Me.gr1.Controls.Add(Me.Label1)
        Me.gr1.Controls.Add(Me.doAutoName)
        Me.gr1.Controls.Add(Me.capturePrimaryOnly)
        Me.gr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gr1.Location = New System.Drawing.Point(8, 8)
        Me.gr1.Name = "gr1"
        Me.gr1.Size = New System.Drawing.Size(416, 152)
        Me.gr1.TabIndex = 1
        Me.gr1.TabStop = False
        '
        'uploadImmediately
        '
        Me.uploadImmediately.Cursor = System.Windows.Forms.Cursors.Hand
        Me.uploadImmediately.Enabled = False
        Me.uploadImmediately.ForeColor = System.Drawing.Color.Black
        Me.uploadImmediately.Location = New System.Drawing.Point(56, 112)
        Me.uploadImmediately.Name = "uploadImmediately"
        Me.uploadImmediately.Size = New System.Drawing.Size(312, 24)
        Me.uploadImmediately.TabIndex = 4
        Me.uploadImmediately.Text = "Upload files immediately after capture (without any clicks)"
        '
        'autoName
        '
        Me.autoName.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.autoName.Enabled = False
        Me.autoName.Location = New System.Drawing.Point(152, 88)
        Me.autoName.Name = "autoName"
        Me.autoName.TabIndex = 3
        Me.autoName.Text = ""
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(56, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Root name to use:"
        '
        'doAutoName
        '
        Me.doAutoName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.doAutoName.ForeColor = System.Drawing.Color.Black
        Me.doAutoName.Location = New System.Drawing.Point(16, 56)
        Me.doAutoName.Name = "doAutoName"
        Me.doAutoName.Size = New System.Drawing.Size(336, 24)
        Me.doAutoName.TabIndex = 1
        Me.doAutoName.Text = "Auto-name captured files"
        '
        'capturePrimaryOnly
        '
        Me.capturePrimaryOnly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.capturePrimaryOnly.ForeColor = System.Drawing.Color.Black
        Me.capturePrimaryOnly.Location = New System.Drawing.Point(16, 24)
        Me.capturePrimaryOnly.Name = "capturePrimaryOnly"
        Me.capturePrimaryOnly.Size = New System.Drawing.Size(336, 24)
        Me.capturePrimaryOnly.TabIndex = 0
        Me.capturePrimaryOnly.Text = "When capturing full-screen, only capture Primary Monitor"
        '
        'okButton
        '
        Me.okButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.okButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.okButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.okButton.Location = New System.Drawing.Point(248, 176)
        Me.okButton.Name = "okButton"
        Me.okButton.Size = New System.Drawing.Size(72, 24)
        Me.okButton.TabIndex = 12
        Me.okButton.Text = "&OK"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(336, 176)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Cancel"
        '
        'SettingsCapt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.ClientSize = New System.Drawing.Size(430, 212)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.okButton)
        Me.Controls.Add(Me.gr1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SettingsCapt"
        Me.Text = "Snapshots Settings"
        Me.gr1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
