' Draws a side tab whose hot area toggles the game's panel open or closed, and keeps the tab's
' icon, skin and tooltip in step with whether that panel is open. The hover and leave handlers
' drive the Transparent fader and dim or fade the panel frame through its opacity fader.
' UpdateState is meant to run every frame: it advances the fader, copies its opacity onto the skin
' and fades the tab window out while the panel is open. ResizeSkin sets the skin's height from
' whether the toolbar window is faded out.
Namespace Gui
    Partial Public Class PanelTab
        Inherits BaseFrame

        Public WithEvents ClickArea As HotArea
        Public WithEvents Skin As Squid.Frame
        Public WithEvents Icon As ToggleIcon
        Dim Transparent As Fader

        ''' <summary>
        ''' Reads the panel on every access, so the tab follows the panel even when something else
        ''' opens or closes it.
        ''' </summary>
        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return Globals.Game.Ui.Panel.IsOpen()
            End Get
        End Property
        ''' <summary>
        ''' Chooses one of two tooltip strings by the panel's open state.
        ''' </summary>
        Sub UpdateTooltip()
            If IsOpen Then
                ClickArea.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(167718), "")
            Else
                ClickArea.SetTooltip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(167742), "")
            End If
        End Sub
        Sub UpdateState()
            ' Update must come before GetOpacity so the skin gets this frame's opacity.
            Transparent.Update()
            Me.Skin.Opacity = Transparent.GetOpacity()
            If Globals.Game.Ui.Panel.IsOpen() Then
                WindowFader.FadeOut()
                Me.Icon.State = Squid.ControlState.Default
            ElseIf Globals.Game.IsInterfaceVisible() Then
                WindowFader.FadeIn()
            End If
            ' Once BaseUpdate has run, a visible interface forces the tab back to visible.
            BaseUpdate()
            If Globals.Game.IsInterfaceVisible() Then
                Me.Visible = True
                ShowTab()
            End If
        End Sub
        Sub ResetState()
            Icon.SetHighlight(False)
            ' The leave handler ignores its argument, so Nothing works; it re-syncs the icon and
            ' fader to the current open state.
            ClickArea_MouseLeave(Nothing)
            Transparent.Reset()
        End Sub
        Private Sub ClickArea_Clicked(ByVal Control As Squid.Control) Handles ClickArea.OnClicked
            Transparent.FadeOut()
            If IsOpen Then
                Globals.Game.Ui.Panel.Close(False)
            Else
                Globals.Game.Ui.Panel.Open(False)
                ' Only opening sets the icon checked; closing leaves that to the leave and enter
                ' handlers.
                Icon.SetChecked(True)
            End If
            ' Re-running the enter logic gives the new state's hot icon, for example CheckedHot
            ' right after opening.
            ClickArea_MouseEnter(Control)
            Globals.Game.Audio.PlaySound(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(167764))
            UpdateTooltip()
        End Sub
        Private Sub ClickArea_MouseEnter(ByVal Control As Squid.Control) Handles ClickArea.OnMouseEnter
            If IsOpen Then
                Icon.State = Squid.ControlState.CheckedHot
            Else
                Icon.State = Squid.ControlState.Hot
            End If
            Me.Skin.State = Squid.ControlState.Hot
            Transparent.FadeIn()
            UpdateTooltip()
            ' Dims the panel frame to 0.4 while the tab is hovered.
            Globals.Game.Ui.PanelFrame.OpacityFader.FadeTo(0.4F)
        End Sub
        Private Sub ClickArea_MouseLeave(ByVal Control As Squid.Control) Handles ClickArea.OnMouseLeave
            If IsOpen Then
                Icon.State = Squid.ControlState.Checked
                Transparent.FadeIn()
            Else
                Icon.State = Squid.ControlState.Default
                Transparent.FadeOut()
            End If
            Me.Skin.State = Squid.ControlState.Default
            ' Fades the frame out only when the mouse is outside it; an open panel then keeps it
            ' at 0.4.
            If Not Globals.Game.IsMouseInside(Globals.Game.Ui.PanelFrame.Location, Globals.Game.Ui.PanelFrame.Size) Then
                Globals.Game.Ui.PanelFrame.OpacityFader.FadeOut()
            End If
            If Globals.Game.Ui.Panel.IsOpen() Then
                Globals.Game.Ui.PanelFrame.OpacityFader.FadeTo(0.4F)
            End If
        End Sub
        Private Sub ClickArea_Pressed(ByVal Control As Squid.Control) Handles ClickArea.OnPressed
            ' Uses the icon's checked flag rather than the panel's state.
            If Icon.IsChecked() Then
                Icon.State = Squid.ControlState.CheckedPressed
            Else
                Icon.State = Squid.ControlState.Pressed
            End If
        End Sub
        ''' <summary>
        ''' Example: with Size.y 300 and the toolbar faded out, the height is 300 - 35 = 265;
        ''' otherwise, with toolbar height 50, it is 300 - 50 + 20 - 20 - 15 = 235.
        ''' </summary>
        Sub ResizeSkin()
            If Globals.Game.Ui.Toolbar.WindowFader.IsFadedOut() Then
                Me.Skin.Size = UiHelper.MakePoint(20, Me.Size.y - 20 - 15)
            Else
                Me.Skin.Size = UiHelper.MakePoint(20, Me.Size.y - _
                                                   Globals.Game.Ui.Toolbar.Size.y + 20 - 20 - 15)
            End If
        End Sub
        Private Sub Tab_SizeChanged(ByVal Control As Squid.Control)
            ' Skips resizing until at least one frame has been counted.
            If Globals.Timer.FrameCount > 0 Then

                ResizeSkin()
            End If
        End Sub
    End Class
End Namespace
