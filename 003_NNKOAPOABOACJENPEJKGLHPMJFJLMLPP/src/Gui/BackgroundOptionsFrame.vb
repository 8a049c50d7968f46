Namespace Gui
    ''' <summary>
    ''' Options panel for the scene backdrop; its controls mirror Simulation.Background and
    ''' Simulation.Settings.
    ''' </summary>
    Public Class BackgroundOptionsFrame
        Inherits Squid.Frame

        Public WithEvents chkBackground As UiCheckBox
        Public WithEvents cmbBackground As UiComboBox
        Public WithEvents chkMode As UiCheckBox
        Public WithEvents sldBrightness As UiSlider

        Public Sub Localize()
            If Not Protection.Runtime.Skip(3736) Then
                Me.chkMode.Text = Protection.Runtime.GetString(206976)
                Me.chkBackground.Text = Protection.Runtime.GetString(206992)
                Me.cmbBackground.SetItemText(Protection.Runtime.GetString(207016), Protection.Runtime.GetString(207038))
                Me.cmbBackground.SetItemText(Protection.Runtime.GetString(207058), Protection.Runtime.GetString(207072))
                Me.cmbBackground.SetItemText(Protection.Runtime.GetString(207086), Protection.Runtime.GetString(207108))
                Me.cmbBackground.SetItemText(Protection.Runtime.GetString(207130), Protection.Runtime.GetString(207144))
                Me.chkMode.SetTooltip(Protection.Runtime.GetString(207158), Protection.Runtime.GetString(207206))
                Me.chkBackground.SetTooltip(Protection.Runtime.GetString(207478), "")
                Me.sldBrightness.SetTooltip(Protection.Runtime.GetString(207524), "")
                ' Cleared first so calling Localize again does not duplicate the five slider
                ' labels.
                Me.sldBrightness.Labels.Clear()
                Me.sldBrightness.Labels.Add(Protection.Runtime.GetString(207582))
                Me.sldBrightness.Labels.Add(Protection.Runtime.GetString(207588))
                Me.sldBrightness.Labels.Add(Protection.Runtime.GetString(207600))
                Me.sldBrightness.Labels.Add(Protection.Runtime.GetString(207612))
                Me.sldBrightness.Labels.Add(Protection.Runtime.GetString(207624))
            End If
        End Sub

        Public Sub RefreshFromSettings()
            If Protection.Runtime.Skip(3740) Then
                ' Each control is assigned only when it differs; the change handlers toggle state,
                ' so redundant assignments are avoided.
                If Simulation.Background.Visible <> Me.chkBackground.Checked Then
                    Me.chkBackground.Checked = Simulation.Background.Visible
                End If
                If Simulation.Settings.AlternateMode <> Me.chkMode.Checked Then
                    Me.chkMode.Checked = Simulation.Settings.AlternateMode
                End If
                If Simulation.Settings.BackgroundName <> Me.cmbBackground.SelectedItem.Text Then
                    Me.cmbBackground.SelectByText(Simulation.Settings.BackgroundName)
                End If
                If Simulation.Background.Brightness <> Me.sldBrightness.Value Then
                    Me.sldBrightness.Value = Simulation.Background.Brightness
                    ' A stored brightness of zero also hides the background here.
                    SyncBackgroundVisibility()
                End If
            End If
        End Sub

        Private Sub cmbBackground_SelectedItemChanged() Handles cmbBackground.SelectedItemChanged
            If Not Protection.Runtime.Skip(3744) Then
                Dim selected As String = Me.cmbBackground.SelectedItem.Text
                ' Text matching none of the four entries loads nothing and keeps the current
                ' background.
                If selected = Protection.Runtime.GetString(207634) Then
                    Simulation.Background.Load(Protection.Runtime.GetString(207648))
                ElseIf selected = Protection.Runtime.GetString(207662) Then
                    Simulation.Background.Load(Protection.Runtime.GetString(207682))
                ElseIf selected = Protection.Runtime.GetString(207702) Then
                    Simulation.Background.Load(Protection.Runtime.GetString(207724))
                ElseIf selected = Protection.Runtime.GetString(207746) Then
                    Simulation.Background.Load(Protection.Runtime.GetString(207760))
                End If
            End If
        End Sub

        Private Sub chkBackground_CheckedChanged(sender As Squid.Control) Handles chkBackground.CheckedChanged
            Commands.ToggleBackground()
            ' Runs after the toggle so it sees the new visibility.
            EnsureBrightness()
        End Sub

        Private Sub chkMode_CheckedChanged(sender As Squid.Control) Handles chkMode.CheckedChanged
            Commands.ToggleMode()
        End Sub

        Private Sub sldBrightness_ValueChanged(sender As Squid.Control) Handles sldBrightness.ValueChanged
            Simulation.Background.Brightness = Me.sldBrightness.Value
            SyncBackgroundVisibility()
        End Sub

        ''' <summary>
        ''' ToggleBackground flips the state instead of setting it, so it is called only when
        ''' visibility disagrees with the slider: zero hides, any positive value shows.
        ''' </summary>
        Private Sub SyncBackgroundVisibility()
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
            If Simulation.Background.Visible And Me.sldBrightness.Value = 0.0F Then
                Me.sldBrightness.Value = 0.35F
                Simulation.Background.Brightness = 0.35F
            End If
        End Sub

    End Class
End Namespace
