Namespace Gui
    ''' <summary>
    ''' Options panel for the scene backdrop; its controls mirror Simulation.Background and
    ''' Simulation.Settings.
    ''' </summary>
    Public Class BackgroundOptionsFrame
        Inherits Squid.Frame

        ''' <summary>
        ''' The four controls are bound with WithEvents so the Handles clauses below receive their
        ''' change events; each handler pushes the control's state into Simulation, while
        ''' RefreshFromSettings pulls Simulation's state back into the controls.
        ''' </summary>
        Public WithEvents chkBackground As UiCheckBox
        Public WithEvents cmbBackground As UiComboBox
        Public WithEvents chkMode As UiCheckBox
        Public WithEvents sldBrightness As UiSlider

        ''' <summary>
        ''' Sets every caption, item text, tooltip and slider label from looked-up strings, but only
        ''' when the guard call returns False; otherwise all controls keep whatever text they
        ''' already had.
        ''' </summary>
        Public Sub Localize()
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3736) Then
                Me.chkMode.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206976)
                Me.chkBackground.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206992)
                ' Each combo entry gets two looked-up strings, and there are four entries in all.
                Me.cmbBackground.SetItemText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207016), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207038))
                Me.cmbBackground.SetItemText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207058), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207072))
                Me.cmbBackground.SetItemText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207086), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207108))
                Me.cmbBackground.SetItemText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207130), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207144))
                Me.chkMode.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207158), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207206))
                Me.chkBackground.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207478), "")
                Me.sldBrightness.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207524), "")
                ' Cleared first so calling Localize again does not duplicate the five slider
                ' labels.
                Me.sldBrightness.Labels.Clear()
                ' Exactly five labels are added to the brightness slider, in this order.
                Me.sldBrightness.Labels.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207582))
                Me.sldBrightness.Labels.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207588))
                Me.sldBrightness.Labels.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207600))
                Me.sldBrightness.Labels.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207612))
                Me.sldBrightness.Labels.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207624))
            End If
        End Sub

        ''' <summary>
        ''' Copies background visibility, the alternate mode, the background name and the brightness
        ''' from Simulation into the controls, and does so only when the guard call returns True,
        ''' the opposite sense of the guard in Localize.
        ''' </summary>
        Public Sub RefreshFromSettings()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3740) Then
                ' Each control is assigned only when it differs; the change handlers toggle state,
                ' so redundant assignments are avoided.
                If Simulation.Background.Visible <> Me.chkBackground.Checked Then
                    Me.chkBackground.Checked = Simulation.Background.Visible
                End If
                If Simulation.Settings.AlternateMode <> Me.chkMode.Checked Then
                    Me.chkMode.Checked = Simulation.Settings.AlternateMode
                End If
                ' The comparison uses the selected item's visible text, so the stored
                ' BackgroundName must equal one of the combo's item texts for SelectByText to pick
                ' it.
                If Simulation.Settings.BackgroundName <> Me.cmbBackground.SelectedItem.Text Then
                    Me.cmbBackground.SelectByText(Simulation.Settings.BackgroundName)
                End If
                ' Brightness is synced last, so the visibility fix in SyncBackgroundVisibility
                ' sees the slider value just copied in.
                If Simulation.Background.Brightness <> Me.sldBrightness.Value Then
                    Me.sldBrightness.Value = Simulation.Background.Brightness
                    ' A stored brightness of zero also hides the background here.
                    SyncBackgroundVisibility()
                End If
            End If
        End Sub

        ''' <summary>
        ''' The body runs only when the guard call returns False; it maps the selected text to one
        ''' of four Load arguments through an exact string match.
        ''' </summary>
        Private Sub cmbBackground_SelectedItemChanged() Handles cmbBackground.SelectedItemChanged
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3744) Then
                Dim selected As String = Me.cmbBackground.SelectedItem.Text
                ' Text matching none of the four entries loads nothing and keeps the current
                ' background.
                If selected = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207634) Then
                    Simulation.Background.Load(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207648))
                ElseIf selected = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207662) Then
                    Simulation.Background.Load(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207682))
                ElseIf selected = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207702) Then
                    Simulation.Background.Load(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207724))
                ElseIf selected = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207746) Then
                    Simulation.Background.Load(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207760))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Checked is never read here; ToggleBackground flips visibility, so the box and
        ''' Background.Visible stay in step only while each change of the box matches one flip.
        ''' Example: ticking the box with the slider at 0 shows the background, and EnsureBrightness
        ''' then lifts both the slider and the background to 0.35.
        ''' </summary>
        Private Sub chkBackground_CheckedChanged(sender As Squid.Control) Handles chkBackground.CheckedChanged
            Commands.ToggleBackground()
            ' Runs after the toggle so it sees the new visibility.
            EnsureBrightness()
        End Sub

        ''' <summary>
        ''' Like the background box, this flips the mode through ToggleMode instead of applying
        ''' chkMode.Checked.
        ''' </summary>
        Private Sub chkMode_CheckedChanged(sender As Squid.Control) Handles chkMode.CheckedChanged
            Commands.ToggleMode()
        End Sub

        ''' <summary>
        ''' Brightness is stored before visibility is synced. Example: dragging to 0 stores 0 and
        ''' hides a visible background; dragging back to 0.2 stores 0.2 and shows it again.
        ''' </summary>
        Private Sub sldBrightness_ValueChanged(sender As Squid.Control) Handles sldBrightness.ValueChanged
            Simulation.Background.Brightness = Me.sldBrightness.Value
            SyncBackgroundVisibility()
        End Sub

        ''' <summary>
        ''' ToggleBackground flips the state instead of setting it, so it is called only when
        ''' visibility disagrees with the slider: zero hides, any positive value shows.
        ''' </summary>
        Private Sub SyncBackgroundVisibility()
            ' This is an exact float comparison, so only a slider value of exactly 0.0 counts as
            ' hidden. A negative value matches neither branch and leaves visibility unchanged.
            If Me.sldBrightness.Value = 0.0F Then
                If Simulation.Background.Visible Then
                    Commands.ToggleBackground()
                End If
            ElseIf Me.sldBrightness.Value > 0.0F AndAlso Not Simulation.Background.Visible Then
                Commands.ToggleBackground()
            End If
        End Sub

        ''' <summary>
        ''' Showing the background with the slider at zero would leave it visible at the brightness
        ''' that elsewhere means hidden, so it is raised to 0.35 in both the slider and the
        ''' background.
        ''' </summary>
        Private Sub EnsureBrightness()
            ' And evaluates both operands. The check needs the background to be visible and the
            ' slider at exactly 0.0, the state left when it is shown by the checkbox after the
            ' slider had hidden it.
            If Simulation.Background.Visible And Me.sldBrightness.Value = 0.0F Then
                ' Both the slider and the background are written, so they end up at the same 0.35
                ' whether or not assigning the slider raises ValueChanged.
                Me.sldBrightness.Value = 0.35F
                Simulation.Background.Brightness = 0.35F
            End If
        End Sub

    End Class
End Namespace
