' Keeps a trail settings panel in step with Main.Options.Trails and Main.Display.ShowTrails in
' both directions. Setup fills captions, tooltips and the preset list, and stores the time and
' segments strings that UpdateAutoMode later swaps in as the caption of the minimum box.
' UpdatePanel is the polling side: it compares each option with its control and rewrites only the
' controls that differ. The event handlers go the other way, writing user changes into the options
' and refreshing the affected controls, while the clear button and trails checkbox hand off to
' TrailManager.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class TrailsPanel
    Inherits Squid.Frame

    Public WithEvents chkTrails As PanelCheckBox
    Public WithEvents chkAuto As PanelCheckBox
    Public WithEvents labCurrent As PanelLabel
    Public WithEvents txtMinSegments As PanelTextBox
    Public WithEvents cmdDel As PanelButton

    Private time As String
    Private segments As String
    ''' <summary>
    ''' Holds the last CurrentSegments value written to labCurrent. UpdatePanel rewrites the label
    ''' only when this differs, and UpdateAutoMode sets it to -99 to force that rewrite.
    ''' </summary>
    Private remSeg As Integer

    Public Sub Setup()
        ' All setup is skipped unless this shared check passes, so the controls keep their earlier
        ' text.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3800) Then
            chkTrails.SetText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212698))
            chkAuto.SetText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212714))
            chkAuto.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212740), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212778))
            time = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213064)
            segments = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213092)
            ' The caption always starts as time. UpdateAutoMode changes it to segments once
            ' UpdatePanel sees that auto length differs from the checkbox.
            txtMinSegments.SetCaption(time)
            Main.Gui.Tooltips.Attach(cmdDel, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213128), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213158))
            txtMinSegments.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213220), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213252))
            ' Clearing first keeps a repeated Setup call from adding the five preset items twice.
            txtMinSegments.ClearItems()
            txtMinSegments.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213458))
            txtMinSegments.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213466))
            txtMinSegments.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213474))
            txtMinSegments.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213484))
            txtMinSegments.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213494))
        End If
    End Sub

    Public Sub UpdatePanel()
        ' When this check passes, the whole update is skipped.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3804) Then
        Else
            If Main.Options.Trails.AutoLength <> chkAuto.GetChecked() Then
                chkAuto.SetChecked(Main.Options.Trails.AutoLength)
                UpdateAutoMode()
            End If
            ' In manual mode the label is blanked, but remSeg is still updated so the same blank
            ' is not rewritten on every poll.
            If remSeg <> Main.Options.Trails.CurrentSegments Then
                If Main.Options.Trails.AutoLength Then
                    labCurrent.Text = Main.Options.Trails.CurrentSegments.ToString()
                Else
                    labCurrent.Text = ""
                End If
                remSeg = Main.Options.Trails.CurrentSegments
            End If
            If Main.Display.ShowTrails <> chkTrails.GetChecked() Then
                chkTrails.SetState(Main.Display.ShowTrails)
                UpdateEnabled()
            End If
            ' The refresh is not forced, so text the user is typing stays until it is committed.
            If Main.Options.Trails.MinSegments <> txtMinSegments.GetValue() Then
                RefreshMinSegments(False)
            End If
        End If
    End Sub

    Public Sub UpdateEnabled()
        If Main.Display.ShowTrails Then
            txtMinSegments.SetEnabled(True)
            labCurrent.Enabled = True
            chkAuto.SetEnabled(True)
        Else
            txtMinSegments.SetEnabled(False)
            labCurrent.Enabled = False
            chkAuto.SetEnabled(False)
        End If
    End Sub

    Private Sub RefreshMinSegments(force As Boolean)
        ' Not binds tighter than Or, so the text is replaced when the box is not being edited, or
        ' when force is True.
        If Not txtMinSegments.IsEditing() Or force Then
            txtMinSegments.SetText(Main.FormatValue(Main.Options.Trails.MinSegments))
        End If
    End Sub

    Private Sub txtMinSegments_TextCommitted(sender As Squid.Control) Handles txtMinSegments.TextCommitted
        ' The typed text is parsed into the option, then rewritten from the stored value, so the
        ' box shows the value as Main.FormatValue renders it.
        Main.Options.Trails.MinSegments = Main.ParseValue(txtMinSegments.GetText())
        RefreshMinSegments(False)
    End Sub

    Private Sub txtMinSegments_ValueScrolled(sender As Object, delta As Double, shift As Boolean) Handles txtMinSegments.ValueScrolled
        ' The scrolled result becomes the option at once, and the forced refresh shows it even if
        ' the box is in edit mode.
        Main.Options.Trails.MinSegments = Main.ScrollValue(Main.Options.Trails.MinSegments, delta, shift, 1, 2000)
        RefreshMinSegments(True)
    End Sub

    Private Sub cmdDel_Click(sender As Squid.Control) Handles cmdDel.OnMouseClick
        TrailManager.ClearAll()
    End Sub

    Private Sub chkTrails_CheckedChanged(sender As Squid.Control) Handles chkTrails.CheckedChanged
        ' UpdateEnabled reads Main.Display.ShowTrails, so it runs after Toggle and picks up
        ' whatever state Toggle leaves.
        TrailManager.Toggle()
        UpdateEnabled()
    End Sub

    Private Sub UpdateAutoMode()
        If Main.Options.Trails.AutoLength Then
            txtMinSegments.SetCaption(time)
            ' The -99 makes the next UpdatePanel see a mismatch and write CurrentSegments into the
            ' label, unless CurrentSegments is itself -99.
            remSeg = -99
        Else
            txtMinSegments.SetCaption(segments)
            labCurrent.Text = ""
        End If
    End Sub

    Private Sub chkAuto_CheckedChanged(sender As Squid.Control) Handles chkAuto.CheckedChanged
        ' The checkbox is stored first, because UpdateAutoMode reads the option, not the checkbox.
        Main.Options.Trails.AutoLength = chkAuto.GetChecked()
        UpdateAutoMode()
    End Sub
End Class
End Namespace
