' Holds the graphics option controls on a Squid frame. ApplyLanguage fills their captions from a
' lookup by numeric id, RefreshValues copies the current GameWorld settings into them, and the
' handlers pass user edits to Interface2D. Both public methods also cascade to the 3D and
' background groups.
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
        Me.chkGlow.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(214116)
        Me.chkGrid.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(214128)
        Me.chkFPS.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(214140)

        Me.chkFPS.SetLabels(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(214160), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(214208))

        Me.grp3D.ApplyLanguage()
        Me.grpBackground.ApplyLanguage()
    End Sub
    Public Sub RefreshValues()
        ' Each box is assigned only on a mismatch, so its setter runs only when the box is out of
        ' step, and any CheckedChanged it may raise reaches the handlers only for a real change.
        If GameWorld.Settings.GlowEnabled <> Me.chkGlow.Checked Then Me.chkGlow.Checked = GameWorld.Settings.GlowEnabled
        If GameWorld.Grid.Enabled <> Me.chkGrid.Checked Then Me.chkGrid.Checked = GameWorld.Grid.Enabled
        If GameWorld.Settings.ShowFPS <> Me.chkFPS.Checked Then Me.chkFPS.Checked = GameWorld.Settings.ShowFPS


        grp3D.RefreshValues()
        grpBackground.RefreshValues()
    End Sub


    ''' <summary>
    ''' The toggle calls pass no value, so they rely on the box and the setting already agreeing.
    ''' </summary>
    Private Sub chkGlow_CheckedChanged(ByVal sender As Squid.Control) Handles chkGlow.CheckedChanged
        Interface2D.ToggleGlow()
    End Sub
    Private Sub chkGrid_CheckedChanged(ByVal sender As Squid.Control) Handles chkGrid.CheckedChanged
        Interface2D.ToggleGrid()
    End Sub
    Private Sub chkFPS_CheckedChanged(ByVal sender As Squid.Control) Handles chkFPS.CheckedChanged
        ' CInt of a VB Boolean gives -1 for True and 0 for False, not 1.
        Interface2D.SetShowFPS(CInt(chkFPS.Checked))
    End Sub
End Class
End Namespace
