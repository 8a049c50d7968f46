' Builds and drives the in-game HUD as a Squid desktop that owns every panel and bar as a public
' field. InitControls must run first to set up each child. After that, UpdateControls runs per
' frame to refresh the children, animate the pause, info and details faders, and re-run
' UpdateLayouts whenever the multi-message menu's shown state changes. The show, hide and fade
' methods act on every panel's Fader together. UpdateControlStates switches input on or off
' depending on whether the session is a spectator. SetInfoText and SetDetailsText flash short
' messages that fade out on their own.
Option Explicit On
Option Strict On
Imports Squid

Imports Microsoft.VisualBasic

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class MainMenu
    Inherits Squid.Desktop

    Public ToolPanel As ToolPanelControl
    Public ChatPanel As ChatPanelControl
    Public ChatUsersPanel As ChatUsersPanelControl
    Public SpeedPanel As SpeedPanelControl
    Public TopMenu As TopMenuControl
    Public InfoPanel As InfoPanelControl
    Public MessagePanel As MessagePanelControl
    Public MultiMessageMenu As MultiMessageMenuControl
    Public BottomMiddlePanel As BottomMiddlePanelControl
    Public BottomButtons As BottomButtonsControl
    Public MultiMessageFrame As MultiMessageFrameControl
    Public SoldiersPanel As SoldiersPanelControl
    Public BottomRightPanel As BottomRightPanelControl
    Public UpgradesPanel As UpgradesPanelControl
    Public TopRightButtons As TopRightButtonsControl
    Public MainBar As MainBarControl
    ''' <summary>
    ''' PauseFader drives PauseBorder, while InfoFader and DetailsFader drive the info and details
    ''' labels and their marker boxes. UpdateControls advances all three every frame. None of the
    ''' bulk show, hide or fade methods touch them.
    ''' </summary>
    Public PauseFader As Fader
    Public InfoFader As Fader
    Public DetailsFader As Fader

    Private WithEvents PauseBorder As Squid.Frame
    Private WithEvents labInfo As Squid.Label
    Private WithEvents labDetails As Squid.Label
    Private WithEvents boxinfo As Squid.Frame
    Private WithEvents boxDetails As Squid.Frame

    ''' <summary>
    ''' Holds the MultiMessageMenu fader's IsShown value from the last UpdateControls. A change
    ''' triggers UpdateLayouts, because labInfo and the bottom-middle panel are placed differently
    ''' when that menu is shown.
    ''' </summary>
    Private multiMessageShown As Boolean

    ''' <summary>
    ''' Holds the last text passed to SetInfoText or SetDetailsText, so a repeat of the same message
    ''' can be told apart from a new one.
    ''' </summary>
    Private lastInfoText As String
    Private lastDetailsText As String


    ''' <summary>
    ''' Every child control field must already be assigned. A field still Nothing raises
    ''' NullReferenceException at its call here.
    ''' </summary>
    Public Sub InitControls()

        ToolPanel.InitControls()
        TopMenu.InitControls()
        ChatPanel.InitControls()
        SpeedPanel.InitControls()
        InfoPanel.InitControls()
        ChatUsersPanel.InitControls()
        MessagePanel.InitControls()
        BottomRightPanel.InitControls()
        BottomMiddlePanel.InitControls()
        UpgradesPanel.InitControls()
        TopRightButtons.InitControls()
        MultiMessageMenu.InitControls()
        MultiMessageFrame.InitControls()
        SoldiersPanel.InitControls()
        BottomButtons.InitControls()
        MainBar.InitControls()

    End Sub

    ''' <summary>
    ''' MultiMessageMenu is faded out and multiMessageShown is set to False together. If the fader
    ''' still reports shown, the next UpdateControls sees the difference and re-runs UpdateLayouts.
    ''' </summary>
    Public Sub ResetControls()

        TopMenu.ResetControls()
        ChatPanel.ClearMessages()
        ToolPanel.ResetTools()
        InfoPanel.ResetControls()
        ToolPanel.ToolBox.ResetControls()
        MultiMessageMenu.Fader.FadeOut()
        MultiMessageFrame.ResetControls()
        SoldiersPanel.ResetControls()
        SpeedPanel.ResetControls()
        ChatPanel.ResetControls()
        MainBar.ResetControls()
        multiMessageShown = False

    End Sub

    ''' <summary>
    ''' Hides each panel's Fader and the two ExtraFaders at once, with no animation. The set matches
    ''' FadeOutAll.
    ''' </summary>
    Public Sub HideAllNow()

        ToolPanel.Fader.HideNow()
        ChatPanel.Fader.HideNow()
        ChatUsersPanel.Fader.HideNow()
        SpeedPanel.Fader.HideNow()
        TopMenu.Fader.HideNow()
        InfoPanel.Fader.HideNow()
        MessagePanel.Fader.HideNow()
        MultiMessageMenu.Fader.HideNow()
        UpgradesPanel.Fader.HideNow()
        TopRightButtons.Fader.HideNow()
        BottomMiddlePanel.Fader.HideNow()
        MultiMessageFrame.Fader.HideNow()
        SoldiersPanel.Fader.HideNow()
        BottomButtons.Fader.HideNow()
        MainBar.Fader.HideNow()
        ChatPanel.ExtraFader.HideNow()
        MainBar.ExtraFader.HideNow()

    End Sub

    Public Sub FadeOutAll()

        ToolPanel.Fader.FadeOut()
        ChatPanel.Fader.FadeOut()
        ChatUsersPanel.Fader.FadeOut()
        SpeedPanel.Fader.FadeOut()
        TopMenu.Fader.FadeOut()
        InfoPanel.Fader.FadeOut()
        MessagePanel.Fader.FadeOut()
        MultiMessageMenu.Fader.FadeOut()
        UpgradesPanel.Fader.FadeOut()
        BottomMiddlePanel.Fader.FadeOut()
        MultiMessageFrame.Fader.FadeOut()
        SoldiersPanel.Fader.FadeOut()
        BottomButtons.Fader.FadeOut()
        MainBar.Fader.FadeOut()
        ChatPanel.ExtraFader.FadeOut()
        MainBar.ExtraFader.FadeOut()
        TopRightButtons.Fader.FadeOut()

    End Sub

    ''' <summary>
    ''' Only some panels fade in without a condition. ToolPanel needs to be expanded, UpgradesPanel
    ''' needs upgrades unlocked and open in one of the two upgrade menu states, BottomMiddlePanel
    ''' needs a selected, unlocked object, and MultiMessageMenu needs an active frame.
    ''' </summary>
    Public Sub FadeInAll()

        If ToolPanel.IsExpanded() Then
            ToolPanel.Fader.FadeIn()
        End If

        ChatPanel.Fader.FadeIn()

        ChatUsersPanel.Fader.FadeIn()
        SpeedPanel.Fader.FadeIn()

        If GameData.Game.Upgrades.IsUnlocked() Then
            TopMenu.Fader.FadeIn()
            ' VB's And is not short-circuit, so GetMenu is evaluated even when IsOpen returns
            ' False.
            If GameData.Game.Upgrades.IsOpen() And (GameData.Game.GetMenu() = GameMenus.MenuState.Game_IngameUpgrades Or
                                                    GameData.Game.GetMenu() = GameMenus.MenuState.Game_IngameUpgradesCategory) Then
                UpgradesPanel.Fader.FadeIn()
            End If
        End If

        InfoPanel.Fader.FadeIn()
        TopRightButtons.Fader.FadeIn()
        MultiMessageFrame.Fader.FadeIn()
        SoldiersPanel.Fader.FadeIn()
        MainBar.Fader.FadeIn()

        ' Both Selection checks are always evaluated, because And does not short-circuit.
        If GameData.Game.Selection.HasObject And Not GameData.Game.Selection.IsLocked() Then BottomMiddlePanel.Fader.FadeIn()

        If MultiMessageFrame.IsActive() Then MultiMessageMenu.Fader.FadeIn()

        ChatPanel.ExtraFader.FadeIn()
        MainBar.ExtraFader.FadeIn()

    End Sub

    Public Sub FocusMainInput()
        ' Selecting all existing text means the next keystrokes replace it instead of adding to
        ' it.
        GameData.Game.IngameMenu.MainBar.InputBox().Focus()
        GameData.Game.IngameMenu.MainBar.InputBox().SelectAll()
    End Sub

    Public Sub UpdateBars()

        ' When DebugTiming is set, a log write is made before and after each refresh step. This
        ' brackets the status bar, bottom-middle and bottom-right refreshes.
        If GameData.Settings.DebugTiming Then _
            GameData.DebugLog.Write("", False)

        GameData.Game.Hud.StatusBar.Update()

        If GameData.Settings.DebugTiming Then _
            GameData.DebugLog.Write("", False)

        If GameData.Settings.DebugTiming Then _
            GameData.DebugLog.Write("", False)

        BottomMiddlePanel.RefreshValues()

        If GameData.Settings.DebugTiming Then _
            GameData.DebugLog.Write("", False)

        If GameData.Settings.DebugTiming Then _
            GameData.DebugLog.Write("", False)

        BottomRightPanel.RefreshValues()

        If GameData.Settings.DebugTiming Then _
            GameData.DebugLog.Write("", False)

    End Sub

    Public Sub UpdateControls()

        ' The desktop is resized to the current resolution first, so the children laid out below
        ' use the current screen size.
        Me.Size = PointHelper.MakePoint(GameData.Resolution.Width(), GameData.Resolution.Height())

        ChatPanel.UpdateControls()
        ChatUsersPanel.UpdateControls()
        SpeedPanel.UpdateControls()
        ToolPanel.UpdateControls()
        InfoPanel.UpdateControls()
        MessagePanel.UpdateControls()
        BottomMiddlePanel.UpdateControls()
        BottomRightPanel.UpdateControls()
        MainBar.UpdateControls()

        ' UpdateBars refreshes the status bar and the two bottom panels. It runs between the first
        ' batch of child updates and the top-area updates.
        UpdateBars()

        UpgradesPanel.UpdateControls()
        TopRightButtons.UpdateControls()
        TopMenu.UpdateControls()

        GameData.Game.UpdateHud()

        MultiMessageMenu.UpdateControls()
        BottomButtons.UpdateControls()
        MultiMessageFrame.UpdateControls()
        SoldiersPanel.UpdateControls()

        ' A Static local is created on the first call and kept across later calls on this
        ' instance. The ticker therefore advances by TimeStep once per UpdateControls.
        Static ticker As New GameTicker()
        ticker.Advance(GameData.Settings.TimeStep)

        ' The pause border fades in while paused and out otherwise. Its Visible and Opacity are
        ' then copied from the fader each frame.
        If GameData.Settings.Paused Then
            PauseFader.FadeIn()
        Else
            PauseFader.FadeOut()
        End If
        PauseFader.Update()

        PauseBorder.Visible = PauseFader.IsVisible()
        PauseBorder.Opacity = PauseFader.GetOpacity()

        ' When tips are on, both tip faders are pushed toward fully shown. Otherwise they only
        ' change through the ShowNow and FadeOut calls in SetInfoText and SetDetailsText.
        If GameData.Tips.ShowTips() Then
            InfoFader.FadeIn()
            DetailsFader.FadeIn()
        End If
        InfoFader.Update()
        DetailsFader.Update()

        ' The layout is recomputed only when the menu's shown state actually flips, not every
        ' frame.
        If multiMessageShown <> MultiMessageMenu.Fader.IsShown() Then
            multiMessageShown = MultiMessageMenu.Fader.IsShown()
            UpdateLayouts()
        End If

        labInfo.Visible = InfoFader.IsVisible()
        labInfo.Opacity = InfoFader.GetOpacity()

        ' The marker box only follows the fader's opacity. Whether it is visible is set by
        ' SetInfoText.
        boxinfo.Opacity = InfoFader.GetOpacity()


        labDetails.Visible = DetailsFader.IsVisible()
        labDetails.Opacity = DetailsFader.GetOpacity()

        boxDetails.Opacity = DetailsFader.GetOpacity()

    End Sub

    ''' <summary>
    ''' Spectators are forced back to the plain Game_Ingame menu, and every chat, messaging, tool,
    ''' speed and top-menu control is disabled. Toggle buttons are unchecked in both branches, so
    ''' switching roles always leaves them cleared.
    ''' </summary>
    Public Sub UpdateControlStates()

        If GameData.Session.IsSpectator() Then

            GameData.Game.SetMenu(GameMenus.MenuState.Game_Ingame)

            ChatPanel.ChatInput().SetEnabled(False)
            MultiMessageMenu.SendPanel.RecipientList().SetEnabled(False)
            MultiMessageMenu.SendPanel.MessageList().SetEnabled(False)
            ChatUsersPanel.UserList().SetEnabled(False)
            ChatUsersPanel.WhisperButton().Enabled = False

            ToolPanel.ToolsButton.Enabled = False
            ToolPanel.ToolBox.SelectButton().Enabled = False
            ToolPanel.ToolBox.ToggleButton().Enabled = False
            ToolPanel.ToolsButton.ToggleButton().SetChecked(False)
            ToolPanel.ToolBox.ToggleButton().SetChecked(False)

            SpeedPanel.SlowerButton().Enabled = False
            SpeedPanel.PauseButton().Enabled = False
            SpeedPanel.FasterButton().Enabled = False

            MultiMessageMenu.Tabs.AttackTab().TargetList().SetEnabled(False)
            MultiMessageMenu.Tabs.UnitList().SetEnabled(False)
            MultiMessageMenu.OrdersPanel.OrderList().SetEnabled(False)
            MultiMessageMenu.Tabs.GroupList().SetEnabled(False)
            MultiMessageMenu.Tabs.TypeList().SetEnabled(False)
            MultiMessageMenu.Tabs.PriorityList().SetEnabled(False)
            MultiMessageMenu.Footer.SendButton().Enabled = False
            MultiMessageMenu.Footer.CancelButton().Enabled = False
            MultiMessageMenu.Tabs.RemoveButton().Enabled = False
            MultiMessageMenu.OrdersPanel.ClearButton().Enabled = False
            MultiMessageMenu.Tabs.AddButton().Enabled = False
            MultiMessageMenu.Tabs.EditButton().Enabled = False

            TopMenu.NewButton.Enabled = False
            TopMenu.OpenButton.Enabled = False
            TopMenu.SaveButton.Enabled = False
            TopMenu.UndoButton.Enabled = False
            TopMenu.TimeSlider.SetInteractive(False)
            TopMenu.ViewButton.Enabled = False
            TopMenu.ZoomInButton.Enabled = False
            TopMenu.ZoomOutButton.Enabled = False
            TopMenu.GridButton.Enabled = False
            TopMenu.LabelsButton.Enabled = False
            TopMenu.TrailsButton.Enabled = False
            TopMenu.OrbitsButton.Enabled = False
            TopMenu.CameraButton.Enabled = False
            TopMenu.FocusButton.Enabled = False
            TopMenu.TimeButton.Enabled = False
            TopMenu.ScreenshotButton.Enabled = False
            TopMenu.SettingsButton.Enabled = False
            TopMenu.HelpButton.Enabled = False
            TopMenu.ExitButton.Enabled = False
            ' UpdateState runs after the Enabled change, so the time button can refresh its look
            ' from the new state.
            TopMenu.TimeButton.UpdateState()

        Else

            ' TopMenu and MultiMessageMenu get their own Enabled set only in this branch.
            TopMenu.Enabled = True
            MultiMessageMenu.Enabled = True

            ChatPanel.ChatInput().SetEnabled(True)
            MultiMessageMenu.SendPanel.RecipientList().SetEnabled(True)
            MultiMessageMenu.SendPanel.MessageList().SetEnabled(True)
            ChatUsersPanel.UserList().SetEnabled(True)
            ChatUsersPanel.WhisperButton().Enabled = True

            ToolPanel.ToolsButton.Enabled = True
            ToolPanel.ToolBox.SelectButton().Enabled = True
            ToolPanel.ToolBox.ToggleButton().Enabled = True
            ToolPanel.ToolsButton.ToggleButton().SetChecked(False)
            ToolPanel.ToolBox.ToggleButton().SetChecked(False)

            SpeedPanel.SlowerButton().Enabled = True
            SpeedPanel.PauseButton().Enabled = True
            SpeedPanel.FasterButton().Enabled = True

            MultiMessageMenu.Tabs.AttackTab().TargetList().SetEnabled(True)
            MultiMessageMenu.Tabs.UnitList().SetEnabled(True)
            MultiMessageMenu.OrdersPanel.OrderList().SetEnabled(True)
            MultiMessageMenu.Tabs.GroupList().SetEnabled(True)
            MultiMessageMenu.Tabs.TypeList().SetEnabled(True)
            MultiMessageMenu.Tabs.PriorityList().SetEnabled(True)
            MultiMessageMenu.Footer.SendButton().Enabled = True
            MultiMessageMenu.Footer.CancelButton().Enabled = True
            MultiMessageMenu.Tabs.RemoveButton().Enabled = True
            MultiMessageMenu.OrdersPanel.ClearButton().Enabled = True
            MultiMessageMenu.Tabs.AddButton().Enabled = True
            MultiMessageMenu.Tabs.EditButton().Enabled = True

            TopMenu.NewButton.Enabled = True
            TopMenu.OpenButton.Enabled = True
            TopMenu.SaveButton.Enabled = True
            TopMenu.UndoButton.Enabled = True
            TopMenu.TimeSlider.SetInteractive(True)
            TopMenu.ViewButton.Enabled = True
            TopMenu.ZoomInButton.Enabled = True
            TopMenu.ZoomOutButton.Enabled = True
            TopMenu.GridButton.Enabled = True
            TopMenu.LabelsButton.Enabled = True
            TopMenu.TrailsButton.Enabled = True
            TopMenu.OrbitsButton.Enabled = True
            TopMenu.FocusButton.Enabled = True
            TopMenu.CameraButton.Enabled = True
            TopMenu.TimeButton.Enabled = True
            TopMenu.ScreenshotButton.Enabled = True
            TopMenu.SettingsButton.Enabled = True
            TopMenu.HelpButton.Enabled = True
            TopMenu.ExitButton.Enabled = True
            TopMenu.TimeButton.UpdateState()

        End If

    End Sub

    ''' <summary>
    ''' New text replaces the label and hides the marker box. Sending the same text again shows a
    ''' 5x5 box 10 px left of the label, and its y offset alternates between +10 and +16 on each
    ''' repeat, so the box jumps. For example, with labInfo at (50, H-230), repeats put the box at
    ''' (40, H-220) and (40, H-214) in turn. Every call then shows the label fully and starts it
    ''' fading out.
    ''' </summary>
    Public Sub SetInfoText(ByVal text As String)

        ' A Static local is kept between calls on this instance, so the jump direction alternates
        ' across repeated messages.
        Static blink As Boolean

        If text = lastInfoText Then
            labInfo.Text = text
            boxinfo.Visible = True
            boxinfo.Size = PointHelper.MakePoint(5, 5)
            If blink Then
                boxinfo.Position = PointHelper.MakePoint(labInfo.Position.x - 10, labInfo.Position.y + 10)
            Else
                boxinfo.Position = PointHelper.MakePoint(labInfo.Position.x - 10, labInfo.Position.y + 16)
            End If
            blink = Not blink
        Else
            labInfo.Text = text
            boxinfo.Visible = False
        End If

        lastInfoText = text
        InfoFader.ShowNow()
        InfoFader.FadeOut()

    End Sub

    ''' <summary>
    ''' Works the same way as SetInfoText, but uses the details label, box and fader. It keeps its
    ''' own separate blink state and last text.
    ''' </summary>
    Public Sub SetDetailsText(ByVal text As String)

        Static blink As Boolean

        If text = lastDetailsText Then
            labDetails.Text = text
            boxDetails.Visible = True
            boxDetails.Size = PointHelper.MakePoint(5, 5)
            If blink Then
                boxDetails.Position = PointHelper.MakePoint(labDetails.Position.x - 10, labDetails.Position.y + 10)
            Else
                boxDetails.Position = PointHelper.MakePoint(labDetails.Position.x - 10, labDetails.Position.y + 16)
            End If
            blink = Not blink
        Else
            labDetails.Text = text
            boxDetails.Visible = False
        End If

        lastDetailsText = text
        DetailsFader.ShowNow()
        DetailsFader.FadeOut()

    End Sub

    ''' <summary>
    ''' Stretches the panel to the full screen height and sets its right edge flush with the screen,
    ''' keeping its current width.
    ''' </summary>
    Public Sub LayoutSoldiersPanel()
        SoldiersPanel.Size = PointHelper.MakePoint(SoldiersPanel.Size.x, GameData.Resolution.Height())
        SoldiersPanel.Position = PointHelper.MakePoint(GameData.Resolution.Width() - SoldiersPanel.Size.x, 0)
    End Sub

    Public Sub LayoutMultiMessageMenu()
        MultiMessageMenu.UpdateLayout()
        ' The frame is 20 px taller than the menu and starts 10 px above it, which leaves a 10 px
        ' margin above and below. The menu's UpdateLayout has to run first, so its size and
        ' position are current.
        MultiMessageFrame.Size = PointHelper.MakePoint(MultiMessageFrame.Size.x, MultiMessageMenu.Size.y + 20)
        MultiMessageFrame.Position = PointHelper.MakePoint(0, MultiMessageMenu.Position.y - 10)
    End Sub

    Public Sub LayoutBottomMiddle()

        ' Nothing is repositioned while the panel's fader is not visible.
        If BottomMiddlePanel.Fader.IsVisible() Then

            ' The first choice is 180 px left of the bottom-right panel, at y = 10. For example,
            ' with BottomRightPanel at x = 1500 and a 400 px wide panel, p.x = 920.
            Dim p As Squid.Point = PointHelper.MakePoint(BottomRightPanel.Position.x - BottomMiddlePanel.Size.x - 180, 10)

            ' If that spot would come within 10 px of the main bar's right edge, the panel moves
            ' beside the multi-message menu (when shown) or its frame. For example, a MainBar at x
            ' = 310 that is 700 px wide gives a limit of 1020, so 920 falls back.
            If p.x < MainBar.Position.x + MainBar.Size.x + 10 Then
                If MultiMessageMenu.Fader.IsShown() Then
                    p = PointHelper.MakePoint(MultiMessageMenu.Position.x + MultiMessageMenu.Size.x + 10, MultiMessageMenu.Position.y)
                Else
                    p = PointHelper.MakePoint(MultiMessageFrame.Position.x + MultiMessageFrame.Size.x + 10, MultiMessageFrame.Position.y + 10)
                End If
            End If

            ' The position is passed through the panel's Positioner as a 3D vector with z = 0, not
            ' assigned to Position directly.
            BottomMiddlePanel.Positioner.SetPosition(New MathTypes.Vector3D(p.x, p.y, 0))

        End If

    End Sub

    ''' <summary>
    ''' Order matters here, because later placements read positions set earlier. The bottom row
    ''' chains from left to right with 10 px gaps. For example, a 200 px ChatUsersPanel at x = 10
    ''' puts InfoPanel at x = 220. LayoutBottomMiddle must come after MainBar.ArrangeItems and
    ''' LayoutMultiMessageMenu, since it reads both.
    ''' </summary>
    Public Sub UpdateLayouts()

        ChatPanel.Position = PointHelper.MakePoint(0, 0)
        MainBar.Position = PointHelper.MakePoint(ChatPanel.Position.x + ChatPanel.Size.x + 10, 0)

        ChatUsersPanel.Position = PointHelper.MakePoint(10, GameData.Resolution.Height() - ChatUsersPanel.Size.y - 10)

        InfoPanel.Position = PointHelper.MakePoint(ChatUsersPanel.Position.x + ChatUsersPanel.Size.x + 10, GameData.Resolution.Height() - InfoPanel.Size.y - 10)
        SpeedPanel.Position = PointHelper.MakePoint(InfoPanel.Position.x + InfoPanel.Size.x + 10, GameData.Resolution.Height() - SpeedPanel.Size.y - 10)
        ToolPanel.Position = PointHelper.MakePoint(SpeedPanel.Position.x + SpeedPanel.Size.x + 10, GameData.Resolution.Height() - ToolPanel.Size.y - 10)

        TopRightButtons.Position = PointHelper.MakePoint(GameData.Resolution.Width() - TopRightButtons.Size.x - 45, 0)


        '' Bottom buttons
        BottomRightPanel.UpdateLayout()

        ' BottomRightPanel.UpdateLayout has to run before this line, because the bottom buttons
        ' sit 10 px left of that panel's current position.
        BottomButtons.Position = PointHelper.MakePoint(BottomRightPanel.Position.x - BottomButtons.Size.x - 10, GameData.Resolution.Height() - BottomButtons.Size.y - 10)

        ToolPanel.UpdateLayout()

        TopMenu.ArrangeButtons()


        MainBar.ArrangeItems()
        MainBar.Update()


        '' Multimessage Menu
        LayoutMultiMessageMenu()

        '' Soldiers Button
        LayoutSoldiersPanel()

        ' The pause border is inset 3 px on every side. For example, at 1920x1080 it is placed at
        ' (3, 3) with a size of 1914x1074.
        PauseBorder.Position = PointHelper.MakePoint(3, 3)
        PauseBorder.Size = PointHelper.MakePoint(GameData.Resolution.Width() - 6, GameData.Resolution.Height() - 6)

        '' Bottom Middle
        LayoutBottomMiddle()

        '' Timer
        Dim dSeconds As Integer = 0, dMinutes As Integer = 0

        ' The details label is placed 240 px left of the game's center x, 50 px above the bottom
        ' of the screen.
        labDetails.Position = PointHelper.MakePoint(CInt(GameData.Game.CenterX() - 240.0F), GameData.Resolution.Height() - 50)

        ' The info label moves right to x = 300 while the multi-message menu is shown. This is why
        ' a change in that menu's state triggers a relayout.
        If MultiMessageMenu.Fader.IsShown() Then
            labInfo.Position = PointHelper.MakePoint(300, GameData.Resolution.Height() - 230)
        Else
            labInfo.Position = PointHelper.MakePoint(50, GameData.Resolution.Height() - 230)
        End If


    End Sub

    Public Function IsMouseOverControl() As Boolean
        ' The result is True whenever Squid's hot control is anything other than this desktop
        ' itself.
        Return HotControl IsNot Me
    End Function


End Class
End Namespace
