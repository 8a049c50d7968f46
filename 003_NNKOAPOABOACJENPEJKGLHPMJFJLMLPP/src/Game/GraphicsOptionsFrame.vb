Imports Squid

Namespace Game
Public Class GraphicsOptionsFrame
    Inherits Squid.Frame

    Public WithEvents chkGlow As OptionCheckBox
    Public WithEvents chkGrid As OptionCheckBox
    Public WithEvents chkFPS As OptionCheckBox
    Public WithEvents segGrid As SegmentedControl
    Public WithEvents grp3D As Graphics3DGroup
    Public WithEvents grpBackground As BackgroundGroup


    Public Sub ApplyLanguage()
        Me.chkGlow.Text = Localization.TextTable.GetText(214116)
        Me.chkGrid.Text = Localization.TextTable.GetText(214128)
        Me.chkFPS.Text = Localization.TextTable.GetText(214140)

        Me.chkFPS.SetLabels(Localization.TextTable.GetText(214160), Localization.TextTable.GetText(214208))

        Me.grp3D.ApplyLanguage()
        Me.grpBackground.ApplyLanguage()
    End Sub
    ''' <summary>
    ''' Sync each checkbox only when it differs from its setting. The glow and grid handlers toggle
    ''' rather than set, so they depend on each checkbox and its setting staying equal.
    ''' </summary>
    Public Sub RefreshValues()
        If GameWorld.Settings.GlowEnabled <> Me.chkGlow.Checked Then Me.chkGlow.Checked = GameWorld.Settings.GlowEnabled
        If GameWorld.Grid.Enabled <> Me.chkGrid.Checked Then Me.chkGrid.Checked = GameWorld.Grid.Enabled
        If GameWorld.Settings.ShowFPS <> Me.chkFPS.Checked Then Me.chkFPS.Checked = GameWorld.Settings.ShowFPS


        grp3D.RefreshValues()
        grpBackground.RefreshValues()
    End Sub


    ''' <summary>
    ''' Flips the glow setting without reading Checked, so each change must follow a matching flip
    ''' of the checkbox.
    ''' </summary>
    Private Sub chkGlow_CheckedChanged(ByVal sender As Squid.Control) Handles chkGlow.CheckedChanged
        Interface2D.ToggleGlow()
    End Sub
    Private Sub chkGrid_CheckedChanged(ByVal sender As Squid.Control) Handles chkGrid.CheckedChanged
        Interface2D.ToggleGrid()
    End Sub
    Private Sub chkFPS_CheckedChanged(ByVal sender As Squid.Control) Handles chkFPS.CheckedChanged
        ' In VB, CInt gives -1 when checked and 0 when unchecked.
        Interface2D.SetShowFPS(CInt(chkFPS.Checked))
    End Sub
End Class
End Namespace
