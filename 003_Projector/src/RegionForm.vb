' Uses the window's own on-screen bounds as the projection region. The size is clamped between
' 300x250 and the maximum in Preferences, and the title shows the current size. Project copies the
' bounds into Tools.selectedRegion, FlashModule and Preferences, hides the form, then starts
' region projection. Cancel only hides the form, and closing clears Tools.frmRegion.
Option Strict On

Imports System.Drawing.Drawing2D

Public Class RegionForm

    Dim title As String = "Select Region"

    Private Sub RegionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MaximumSize = New Size(Preferences.regionMaxWidth, Preferences.regionMaxHeight)
        Me.MinimumSize = New Size(300, 250)
        ' Sets the title once at load, because the Resize handler runs only when the size changes.
        Me.RegionForm_setTitle(sender, e)
    End Sub

    Private Sub RegionForm_setTitle(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Text = title + " (" + CStr(Me.Width) + " x " + CStr(Me.Height) + ")"
    End Sub

    Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click
        'make the region area RECT
        Tools.selectedRegion.left = Me.Left
        Tools.selectedRegion.top = Me.Top
        ' Right and bottom are outer edges: Left 100 with Width 400 gives right 500.
        Tools.selectedRegion.right = Me.Left + Me.Width
        Tools.selectedRegion.bottom = Me.Top + Me.Height

        'set new flash stuff and preferences
        FlashModule.setRegionSettings(Me.Left, Me.Top, Me.Width, Me.Height)
        Preferences.RegionX = Me.Left
        Preferences.RegionY = Me.Top
        Preferences.RegionWidth = Me.Width
        Preferences.RegionHeight = Me.Height

        ' Hidden rather than closed, so the Closed handler does not run and Tools.frmRegion stays
        ' set.
        Me.Hide()
        ProjectionTools.projectRegion(True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub

    Private Sub RegionForm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Tools.frmRegion = Nothing
    End Sub

End Class
