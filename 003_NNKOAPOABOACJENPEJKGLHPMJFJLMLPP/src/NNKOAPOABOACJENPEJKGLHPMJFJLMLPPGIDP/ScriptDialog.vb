' A dialog that binds the script-playback controls to the shared Core.Script state, in both
' directions. UpdateScriptMovieOptions fills in labels, tooltips and the draw-resolution choices,
' and UpdateValues is the periodic pass that copies Core.Script flags back into the check boxes
' and pushes the slider time and draw resolution forward. Each event handler acts directly on
' Core.Script, Core.Camera or the clipboard. Most check-box handlers flip the matching Core.Script
' flag instead of reading the box, so the box and the flag are kept aligned by UpdateValues. The
' slider value is the shared time input for preview, record, add-point and play-from.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ScriptDialog
    Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses further down attach each handler to these
    ''' controls' events.
    ''' </summary>
    Public WithEvents chkScriptEditMode As UCheckBox
    Public WithEvents cmdDel As UIconButton
    Public WithEvents cmdPlay As UButton
    Public WithEvents cmdRecord As UButton
    Public WithEvents cmdLoad As UButton
    Public WithEvents chkDraw As UCheckBox
    Public WithEvents chkDrawPos As UCheckBox
    Public WithEvents cmdGetScript As UButton
    Public WithEvents labMovieTime As ULabel
    Public WithEvents chkFollowPathinRelativeTime As UCheckBox
    Public WithEvents chkShowAt As UCheckBox
    ''' <summary>
    ''' Its value is the single time input read by UpdateValues (when chkShowAt is checked),
    ''' RecordScript, AddCurPoint and PlayFromTime.
    ''' </summary>
    Public WithEvents sldTime As USlider
    Public WithEvents cmdAddPoint As UButton
    Public WithEvents cmdPlayFrom As UButton
    Public WithEvents cmdCreatePosCurve As UButton
    Public WithEvents chkUseSpeed As UCheckBox
    Public WithEvents chkSlowDistance As UCheckBox
    Public WithEvents chkUsePosCurve As UCheckBox
    Public WithEvents chkDrawUsingPosCurve As UCheckBox
    Public WithEvents chkDrawUsingSpeedCurve As UCheckBox
    ''' <summary>
    ''' This box is read only when recording starts, as the second argument to Core.Script.Record.
    ''' </summary>
    Public WithEvents chkRestartSim As UCheckBox
    ''' <summary>
    ''' Its free text is parsed into Core.Script.DrawResolution in three places: the options pass,
    ''' every UpdateValues pass and on lost focus.
    ''' </summary>
    Public WithEvents txtDrawRes As UComboBox
    Public WithEvents cmdQueue As UButton

    ''' <summary>
    ''' The whole body runs only when the boolean check with argument 3784 passes; otherwise the
    ''' controls keep their current text and items.
    ''' </summary>
    Public Sub UpdateScriptMovieOptions()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3784) Then
            cmdPlay.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211828)
            cmdLoad.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211854)

            chkDraw.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211870))
            chkDrawPos.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211894))

            cmdGetScript.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211924)
            cmdRecord.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211952)

            chkSlowDistance.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211962))
            chkUseSpeed.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(211990))

            chkUsePosCurve.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212012))
            chkDrawUsingPosCurve.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212040))

            chkDrawUsingSpeedCurve.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212068))

            txtDrawRes.SetText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212090))

            chkShowAt.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212100))

            cmdCreatePosCurve.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212140)

            chkFollowPathinRelativeTime.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212168))
            ' The second tooltip argument is passed as an empty string.
            chkFollowPathinRelativeTime.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212188), "")

            cmdAddPoint.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212248)

            cmdPlayFrom.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212254)
            cmdQueue.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212260)

            Core.Gui.Tooltips.AddTooltip(cmdQueue, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212266))

            chkScriptEditMode.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212322))

            chkRestartSim.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212358))

            Core.Gui.Tooltips.AddTooltip(cmdDel, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212384))

            txtDrawRes.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212426))
            ' This parses the text set into the combo box above before the item list is rebuilt,
            ' so the resolution in use matches the text shown, not any list item.
            Core.Script.DrawResolution = CSng(Core.ParseNumber(txtDrawRes.GetText()))

            ' The list is cleared first, so repeated calls rebuild the same five items instead of
            ' appending duplicates.
            txtDrawRes.ClearItems()
            txtDrawRes.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212442))
            txtDrawRes.AddItem(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212448))
            ' Double.ToString() formats with the current culture, so the decimal separator in
            ' these items follows the user's locale; ParseNumber has to read them back the same
            ' way when one is picked.
            txtDrawRes.AddItem((0.13333333333333333).ToString())
            txtDrawRes.AddItem((0.03333333333333333).ToString())
            txtDrawRes.AddItem((0.016666666666666666).ToString())
        End If
    End Sub

    ''' <summary>
    ''' Like the options method, all of this is gated by a boolean check, here with argument 3788.
    ''' </summary>
    Public Overrides Sub UpdateValues()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3788) Then
            labMovieTime.Text = Core.CutDecimals(Core.Script.GetMovieTime(), 2) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212456)

            ' Each box is written only when it disagrees with Core.Script, so the flag is the
            ' source of truth and an already matching box is left untouched.
            If Core.Script.DrawScript <> chkDraw.IsChecked() Then
                chkDraw.SetChecked(Core.Script.DrawScript)
            End If

            If Core.Script.DrawPos <> chkDrawPos.IsChecked() Then
                chkDrawPos.SetChecked(Core.Script.DrawPos)
            End If

            If Core.Script.FollowPathInRelativeTime <> chkFollowPathinRelativeTime.IsChecked() Then
                chkFollowPathinRelativeTime.SetChecked(Core.Script.FollowPathInRelativeTime)
            End If

            If Core.Script.EditMode <> chkScriptEditMode.IsChecked() Then
                chkScriptEditMode.SetChecked(Core.Script.EditMode)
            End If

            ' While the box is checked, the slider position drives the movie time on each pass, so
            ' dragging the slider updates the preview continuously.
            If chkShowAt.IsChecked() Then
                Core.Script.SetMovieTime(sldTime.GetValue())
            Else
                ' With the box unchecked, the fixed value -99 is passed in place of any slider
                ' time.
                Core.Script.SetMovieTime(-99)
            End If

            If Core.Script.GetUseSpeed() <> chkUseSpeed.IsChecked() Then
                chkUseSpeed.SetChecked(Core.Script.GetUseSpeed())
            End If

            If Core.Script.SlowDistance <> chkSlowDistance.IsChecked() Then
                chkSlowDistance.SetChecked(Core.Script.SlowDistance)
            End If

            If Core.Script.UsePosCurve <> chkUsePosCurve.IsChecked() Then
                chkUsePosCurve.SetChecked(Core.Script.UsePosCurve)
            End If

            If Core.Script.DrawUsingPosCurve <> chkDrawUsingPosCurve.IsChecked() Then
                chkDrawUsingPosCurve.SetChecked(Core.Script.DrawUsingPosCurve)
            End If

            If Core.Script.DrawUsingSpeedCurve <> chkDrawUsingSpeedCurve.IsChecked() Then
                chkDrawUsingSpeedCurve.SetChecked(Core.Script.DrawUsingSpeedCurve)
            End If

            ' The text is parsed again on every update, so typed values apply here as well as on
            ' lost focus. A value that parses to 0 is skipped, so the lost-focus fallback stays.
            If CSng(Core.ParseNumber(txtDrawRes.GetText())) <> 0 AndAlso Core.Script.DrawResolution <> CSng(Core.ParseNumber(txtDrawRes.GetText())) Then
                Core.Script.DrawResolution = CSng(Core.ParseNumber(txtDrawRes.GetText()))
            End If

            ' One button serves both start and stop, so its caption follows IsPlaying on every
            ' pass.
            If Core.Script.IsPlaying Then
                cmdPlay.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212468)
            Else
                cmdPlay.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212480)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The flag is inverted instead of read from the box, and the markers are then shown or cleared
    ''' to match the new value.
    ''' </summary>
    Private Sub ToggleScriptEditMode(ByVal a As Squid.Control) Handles chkScriptEditMode.CheckedChanged
        Core.Script.EditMode = Not Core.Script.EditMode
        If Core.Script.EditMode Then
            Core.Script.ShowEditMarkers()
        Else
            Core.Script.ClearEditMarkers()
        End If
    End Sub

    Private Sub PlayScript(ByVal a As Squid.Control) Handles cmdPlay.OnMouseClick
        If Core.Script.IsPlaying Then
            Core.Script.StopPlaying()
        Else
            ' Playback from this button always starts at time 0; PlayFromTime uses the slider time
            ' instead.
            Core.Script.PlayFrom(0)
        End If
    End Sub

    Private Sub ToggleDraw(ByVal a As Squid.Control) Handles chkDraw.CheckedChanged
        Core.Script.DrawScript = Not Core.Script.DrawScript
    End Sub

    Private Sub CopyScript(ByVal a As Squid.Control) Handles cmdGetScript.OnMouseClick
        ' The clipboard receives whatever text GetScriptText returns, replacing its previous
        ' contents.
        Clipboard.SetText(Core.Script.GetScriptText())
    End Sub

    Private Sub LoadScript(ByVal a As Squid.Control) Handles cmdLoad.OnMouseClick
        ' Nothing changes unless the user answers Yes.
        If MsgBoxResult.Yes = MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212506), MsgBoxStyle.YesNo) Then
            ' Markers are cleared before the load and shown again afterwards only if edit mode is
            ' checked, so any markers on screen are rebuilt after the script changes.
            Core.Script.ClearEditMarkers()
            Core.Gui.AddChatText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212536))
            Core.Script.LoadScript()
            If chkScriptEditMode.IsChecked() Then
                Core.Script.ShowEditMarkers()
            End If
        End If
    End Sub

    Private Sub ToggleFollowPathRelativeTime(ByVal a As Squid.Control) Handles chkFollowPathinRelativeTime.CheckedChanged
        Core.Script.FollowPathInRelativeTime = Not Core.Script.FollowPathInRelativeTime
    End Sub

    ''' <summary>
    ''' While playing, the button stops playback instead of starting a new recording.
    ''' </summary>
    Private Sub RecordScript(ByVal a As Squid.Control) Handles cmdRecord.OnMouseClick
        If Core.Script.IsPlaying Then
            Core.Script.StopPlaying()
        Else
            ' Recording starts at the slider time, and the restart box decides the second
            ' argument.
            Core.Script.Record(sldTime.GetValue(), chkRestartSim.IsChecked())
        End If
    End Sub

    Private Sub ToggleShowAt(ByVal a As Squid.Control) Handles chkShowAt.CheckedChanged
        ' Unchecking stops any playback; checking does nothing here, because UpdateValues then
        ' starts feeding the slider time into SetMovieTime.
        If Not chkShowAt.IsChecked() Then
            Core.Script.StopPlaying()
        End If
    End Sub

    ''' <summary>
    ''' Markers are cleared first and shown again at the end only in edit mode, so they reflect the
    ''' curve with the new point.
    ''' </summary>
    Private Sub AddCurPoint(ByVal a As Squid.Control) Handles cmdAddPoint.OnMouseClick
        Core.Script.ClearEditMarkers()
        ' The camera's TargetMode picks which curve gets the point. The point's value is that same
        ' curve's own value at the slider time, so it pins the curve where it already passes at
        ' that moment.
        If Core.Camera.Settings.TargetMode Then
            Core.Script.TargetCurve.AddPoint(sldTime.GetValue(), Core.Script.TargetCurve.GetCurrentTarget(sldTime.GetValue()))
        Else
            Core.Script.PositionCurve.AddPoint(sldTime.GetValue(), Core.Script.PositionCurve.GetCurrentPosition(sldTime.GetValue()))
        End If
        If chkScriptEditMode.IsChecked() Then
            Core.Script.ShowEditMarkers()
        End If
    End Sub

    Private Sub PlayFromTime(ByVal a As Squid.Control) Handles cmdPlayFrom.OnMouseClick
        If Core.Script.IsPlaying Then
            Core.Script.StopPlaying()
        Else
            ' This matches PlayScript except that playback starts at the slider time instead of 0.
            Core.Script.PlayFrom(sldTime.GetValue())
        End If
    End Sub

    Private Sub ToggleUseSpeed(ByVal a As Squid.Control) Handles chkUseSpeed.CheckedChanged
        ' Use-speed goes through a getter and setter pair instead of a field, but it is toggled
        ' the same way as the other flags.
        Core.Script.SetUseSpeed(Not Core.Script.GetUseSpeed())
    End Sub

    Private Sub ToggleSlowDistance(ByVal a As Squid.Control) Handles chkSlowDistance.CheckedChanged
        Core.Script.SlowDistance = Not Core.Script.SlowDistance
    End Sub

    Private Sub ToggleUsePosCurve(ByVal a As Squid.Control) Handles chkUsePosCurve.CheckedChanged
        Core.Script.UsePosCurve = Not Core.Script.UsePosCurve
    End Sub

    Private Sub ToggleDrawPositionIndicator(ByVal a As Squid.Control) Handles chkDrawPos.CheckedChanged
        Core.Script.DrawPos = Not Core.Script.DrawPos
    End Sub

    Private Sub CreatePosCurve(ByVal a As Squid.Control) Handles cmdCreatePosCurve.OnMouseClick
        ' Both curves are rebuilt before either is smoothed, so smoothing works on the rebuilt
        ' points; the same True argument is passed to every call.
        Core.Script.PositionCurve.Rebuild(True)
        Core.Script.TargetCurve.Rebuild(True)
        Core.Script.PositionCurve.Smooth(True)
        Core.Script.TargetCurve.Smooth(True)
    End Sub

    Private Sub ToggleDrawUsingPosCurve(ByVal a As Squid.Control) Handles chkDrawUsingPosCurve.CheckedChanged
        Core.Script.DrawUsingPosCurve = Not Core.Script.DrawUsingPosCurve
    End Sub

    Private Sub ToggleUseSpeedCurve(ByVal a As Squid.Control) Handles chkDrawUsingSpeedCurve.CheckedChanged
        Core.Script.DrawUsingSpeedCurve = Not Core.Script.DrawUsingSpeedCurve
    End Sub

    ''' <summary>
    ''' Unlike the UpdateValues pass, this applies the parsed value even when it is 0, and then
    ''' replaces 0 with a fallback. For example, the text "0" parses to 0, so DrawResolution becomes
    ''' 0.5 and the combo box label is changed.
    ''' </summary>
    Private Sub DrawResLostFocus(ByVal a As Object) Handles txtDrawRes.OnLostFocus
        Core.Script.DrawResolution = CSng(Core.ParseNumber(txtDrawRes.GetText()))
        If Core.Script.DrawResolution = 0 Then
            Core.Script.DrawResolution = 0.5F
            txtDrawRes.SetLabel(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(212566))
        End If
    End Sub

    ''' <summary>
    ''' The dialog adds no state of its own here; queuing is left entirely to Core.Script.
    ''' </summary>
    Private Sub QueueScript(ByVal a As Squid.Control) Handles cmdQueue.OnMouseClick
        Core.Script.QueueScript()
    End Sub

End Class
End Namespace
