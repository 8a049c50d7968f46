' Shows the display-preference check boxes for labels, highlights, relation lines, projected path,
' Hill and Lagrange, plus four child groups. LoadStrings fills in captions and a tooltip, and
' UpdateState copies the current settings from Core.Scene.Labels and Core.DisplaySettings into the
' boxes. When a user clicks a box, its handler calls a ViewCommands toggle. Both public methods
' also pass the same call on to the four child groups, so each group refreshes together with this
' panel.
Namespace Panels
Partial Public Class ScreenPrefs
    Inherits Squid.Frame

    ''' <summary>
    ''' Looks up each caption by a numeric key and then has the child groups load their own text. If
    ''' the guard call returns False, nothing is assigned.
    ''' </summary>
    Public Sub LoadStrings()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3836) Then
            chkLables.Caption = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216378)
            chkHighlights.Caption = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216394)
            chkRelationLines.Caption = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216428)
            chkProjPath.Caption = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216460)
            chkHill.Caption = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216494)
            chkLagrange.Caption = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216522)
            ' Only the labels box gets a tooltip here, built from two looked-up strings.
            Core.MainUI.ToolTips.SetToolTip(chkLables, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216556), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216582))
            grpTrails.LoadStrings()
            grpConstellations.LoadStrings()
            grpBodies.LoadStrings()
            grpLight.LoadStrings()
        End If
    End Sub

    ''' <summary>
    ''' Writes a box only when its state differs from the setting, so a box that already matches is
    ''' left alone. Labels visibility comes from Core.Scene.Labels, while the other five come from
    ''' Core.DisplaySettings.
    ''' </summary>
    Public Sub UpdateState()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3840) Then
            If Core.Scene.Labels.LabelsVisible <> chkLables.IsChecked Then
                chkLables.IsChecked = Core.Scene.Labels.LabelsVisible
            End If
            If Core.DisplaySettings.ShowHighlights <> chkHighlights.IsChecked Then
                chkHighlights.IsChecked = Core.DisplaySettings.ShowHighlights
            End If
            If Core.DisplaySettings.ShowProjectedPath <> chkProjPath.IsChecked Then
                chkProjPath.IsChecked = Core.DisplaySettings.ShowProjectedPath
            End If
            If Core.DisplaySettings.ShowRelationLines <> chkRelationLines.IsChecked Then
                chkRelationLines.IsChecked = Core.DisplaySettings.ShowRelationLines
            End If
            If Core.DisplaySettings.ShowHill <> chkHill.IsChecked Then
                chkHill.IsChecked = Core.DisplaySettings.ShowHill
            End If
            If Core.DisplaySettings.ShowLagrange <> chkLagrange.IsChecked Then
                chkLagrange.IsChecked = Core.DisplaySettings.ShowLagrange
            End If
            ' The child groups then sync their own controls; the whole body is skipped when the
            ' guard returns False.
            grpBodies.UpdateState()
            grpTrails.UpdateState()
            grpConstellations.UpdateState()
            grpLight.UpdateState()
        End If
    End Sub

    ''' <summary>
    ''' Each handler flips the setting rather than reading the box's state. This relies on
    ''' UpdateState having kept each box equal to its setting, or the two would drift apart.
    ''' </summary>
    Private Sub chkLables_Toggled(sender As Squid.Control) Handles chkLables.Toggled
        ViewCommands.ToggleLabels()
    End Sub

    Private Sub chkHighlights_Toggled(sender As Squid.Control) Handles chkHighlights.Toggled
        ViewCommands.ToggleHighlights()
    End Sub

    Private Sub chkHill_Toggled(sender As Squid.Control) Handles chkHill.Toggled
        ViewCommands.ToggleHill()
    End Sub

    Private Sub chkLagrange_Toggled(sender As Squid.Control) Handles chkLagrange.Toggled
        ViewCommands.ToggleLagrange()
    End Sub

    Private Sub chkProjPath_Toggled(sender As Squid.Control) Handles chkProjPath.Toggled
        ViewCommands.ToggleProjectedPath()
    End Sub

    Private Sub chkRelationLines_Toggled(sender As Squid.Control) Handles chkRelationLines.Toggled
        ViewCommands.ToggleRelationLines()
    End Sub

End Class
End Namespace
