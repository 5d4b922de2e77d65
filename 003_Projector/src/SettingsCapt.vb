' Edits the capture preferences. On load, the checkboxes and auto-name text are filled from
' Preferences. OK blocks saving when auto-naming is checked with an empty name, then writes the
' controls back to Preferences and sends them to FlashModule. Button1 hides the form without
' saving. Closing clears Tools.mySettingsCapt.
Option Strict On
Public Class SettingsCapt

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
    End Sub

    Private Sub SettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.loadSettings()
    End Sub

    Private Sub okButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okButton.Click
        ' Rejects only an exactly empty name, so a name of spaces passes. The message goes through
        ' Tools.displayError when the internal projector is in use, otherwise through a plain
        ' MsgBox.
        If Me.doAutoName.Checked And Me.autoName.Text = "" Then
            If Preferences.useInternalProjector Then
                Tools.displayError("snapshot_error", "AUTONAME_EMPTY")
            Else
                MsgBox("The Auto-name field cannot be empty with your selection.")
            End If

            Exit Sub
        End If

        Me.saveSettings()
        Me.Hide()
    End Sub

    Private Sub loadSettings()
        Me.capturePrimaryOnly.Checked = Preferences.capturePrimaryOnly
        ' When auto-naming is off nothing is set here, so the enabled state of the two controls
        ' comes from the form's designer defaults.
        If Preferences.doAutoName Then
            Me.doAutoName.Checked = True
            Me.autoName.Enabled = True
            Me.uploadImmediately.Enabled = True

        End If

        Me.autoName.Text = Preferences.autoName
        Me.uploadImmediately.Checked = Preferences.uploadImmediately
    End Sub

    Private Sub saveSettings()
        Preferences.autoName = Me.autoName.Text
        Preferences.capturePrimaryOnly = Me.capturePrimaryOnly.Checked
        Preferences.doAutoName = Me.doAutoName.Checked
        Preferences.uploadImmediately = Me.uploadImmediately.Checked

        ' Sends the values just saved plus autoNameCounter, which this form never edits.
        FlashModule.setCaptureSettings(Preferences.autoName,
                                       Preferences.autoNameCounter,
                                       Preferences.capturePrimaryOnly,
                                       Preferences.doAutoName,
                                       Preferences.uploadImmediately)
    End Sub

    Private Sub doAutoName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doAutoName.CheckedChanged
        Me.autoName.Enabled = doAutoName.Checked
        Me.uploadImmediately.Enabled = doAutoName.Checked
    End Sub

    Private Sub SettingsCapt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Tools.mySettingsCapt = Nothing
    End Sub
End Class
