' Reads the game's input and GUI button states and turns key and button presses into simulation,
' UI and debug actions. A single routine reads shared Globals for game input, GUI buttons,
' simulation state, main window and debug overlay. It responds by calling SimulationActions or Ui.
' Beyond moving the OS cursor and writing overlay lines, it only raises clear, save and load
' request flags on the simulation.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Module GameLogic

#Region "Functions"

        ''' <summary>
        ''' Each block below is tested on its own and in order, so one call can trigger several
        ''' actions. VB's And and Or here do not short-circuit, and And binds tighter than Or, which
        ''' decides how the mixed conditions group.
        ''' </summary>
        Public Sub ProcessHotkeys()
            Dim cursorPoint As Point
            ' Nothing below runs unless this text-table switch is enabled.
            If TextResources.TextTable.IsEnabled(1336) Then

                ' Pause toggles only while the run button is held and the pause button is pressed
                ' in the same poll.
                If Globals.Game.IsLoaded AndAlso (Globals.Game.Gui.RunButton.IsDown And Globals.Game.Gui.PauseButton.WasPressed) Then
                    SimulationActions.TogglePause()
                End If

                ' Skipped when the game's last action frame equals the engine's current frame
                ' count, or when a menu is open. From paused or stopped this continues the
                ' simulation; in any other state it opens the menu instead.
                If (Globals.Game.Input.KeyStates(1).WasPressed Or Globals.Game.Gui.ResumeButton.WasPressed) AndAlso Globals.Game.LastActionFrame() <> Globals.Engine.FrameCount AndAlso Not Globals.Game.IsMenuOpen() Then
                    If Globals.Simulation.GetState() = SimulationTypes.RunState.Paused Or Globals.Simulation.GetState() = SimulationTypes.RunState.Stopped Then
                        SimulationActions.ContinueSimulation()
                    Else
                        Globals.Ui.ShowMenu()
                    End If
                End If

                ' Groups as (key 57 pressed, no text input active, no modifiers) Or key 197
                ' pressed, so key 197 resets the view even while text input is active.
                If Globals.Game.Input.KeyStates(57).WasPressed And Not Globals.Game.IsTextInputActive() And Globals.Game.Input.NoModifiers Or Globals.Game.Input.KeyStates(197).WasPressed Then
                    SimulationActions.ResetView()
                    Globals.Ui.StatusBar.SetText(TextResources.TextTable.GetText(98854))
                End If

                If Globals.Game.Gui.LockCursor Then
                    If Globals.Display.IsFullScreen() Then
                        ' In full screen the pointer coordinates are used as screen coordinates
                        ' directly.
                        cursorPoint.X = CInt(Globals.Game.Gui.Pointer.PositionX.GetValue())
                        cursorPoint.Y = CInt(Globals.Game.Gui.Pointer.PositionY.GetValue())
                    Else
                        ' In a window, the window position and frame are added. For example,
                        ' pointer (100,50), window at (200,300), border 8 and title bar 31 give
                        ' (308,389).
                        cursorPoint.X = CInt(Globals.Game.Gui.Pointer.PositionX.GetValue() + Globals.MainWindow.Location.X + Globals.MainWindow.BorderWidth())
                        cursorPoint.Y = CInt(Globals.Game.Gui.Pointer.PositionY.GetValue() + Globals.MainWindow.Location.Y + Globals.MainWindow.TitleBarHeight() + Globals.MainWindow.BorderWidth())
                    End If
                    ' Moves the OS cursor on every poll while the lock is on, pinning it to the
                    ' GUI pointer.
                    Cursor.Position = cursorPoint

                    ' While locked, these overlay lines are added on every poll and report the
                    ' computed cursor and window values.
                    Globals.DebugOverlay.AddLine(TextResources.TextTable.GetText(98888), Globals.Game.Gui.CursorWorldPosition, 1, True, 1)
                    Globals.DebugOverlay.AddLine(TextResources.TextTable.GetText(98904), CStr(Cursor.Position.X) & TextResources.TextTable.GetText(98920) & CStr(Cursor.Position.Y), "", 1, True, 1)
                    Globals.DebugOverlay.AddLine(TextResources.TextTable.GetText(98930), CStr(Globals.MainWindow.Left) & TextResources.TextTable.GetText(98950) & CStr(Globals.MainWindow.Top), "", 1, True, 1)
                    Globals.DebugOverlay.AddLine(TextResources.TextTable.GetText(98960), Globals.MainWindow.TitleBarHeight(), "", True, 1)
                End If

                ' Groups as (key 28 with Ctrl) Or key 87.
                If Globals.Game.Input.KeyStates(28).WasPressed And Globals.Game.Input.ControlDown Or Globals.Game.Input.KeyStates(87).WasPressed Then
                    SimulationActions.TogglePause()
                End If

                If Globals.Game.Input.KeyStates(33).WasPressed And Globals.Game.Input.ControlDown Then
                    SimulationActions.ChangeTimeStep(-99)
                End If

                ' Key 41 with Alt flips the overlay and announces its new state; key 41 with Ctrl,
                ' further down, copies the simulation code instead.
                If Globals.Game.Input.KeyStates(41).WasPressed And Globals.Game.Input.AltDown Then
                    If Globals.DebugOverlay.Enabled Then
                        Globals.DebugOverlay.Enabled = False
                        Globals.Ui.ShowNotice(TextResources.TextTable.GetText(98970))
                    Else
                        Globals.DebugOverlay.Enabled = True
                        Globals.Ui.ShowNotice(TextResources.TextTable.GetText(99002))
                    End If
                End If

                ' Key 88 is shared: no modifiers, Shift and Alt set the clear, save and load
                ' request flags. Nothing is cleared, saved or loaded here.
                If Globals.Game.Input.KeyStates(88).WasPressed And Globals.Game.Input.NoModifiers Then
                    Globals.Simulation.ClearRequested = True
                End If

                If Globals.Game.Input.KeyStates(88).WasPressed And Globals.Game.Input.ShiftDown Then
                    Globals.Simulation.SaveRequested = True
                End If

                If Globals.Game.Input.KeyStates(88).WasPressed And Globals.Game.Input.AltDown Then
                    Globals.Simulation.LoadRequested = True
                End If

                If Globals.Game.Input.KeyStates(59).WasPressed Then
                    Globals.Ui.ShowMessage(TextResources.TextTable.GetText(99032), True, False)
                End If

                ' Groups as key 60 Or (key 24 with Alt).
                If Globals.Game.Input.KeyStates(60).WasPressed Or Globals.Game.Input.KeyStates(24).WasPressed And Globals.Game.Input.AltDown Then
                    Globals.Ui.ShowMessage(TextResources.TextTable.GetText(99072), True, False)
                End If

                If Globals.Game.Input.KeyStates(31).WasPressed And Globals.Game.Input.AltDown Then
                    Globals.Ui.ShowMessage(TextResources.TextTable.GetText(99104), True, False)
                End If

                If Globals.Game.Input.KeyStates(41).WasPressed And Globals.Game.Input.ControlDown Then
                    ' Puts the simulation code on the system clipboard, then names the simulation
                    ' in the notice.
                    Clipboard.SetText(Globals.Session.GetSimulationCode())
                    Globals.Ui.ShowClipboardNotice(Globals.Session.GetSimulationName(), True)
                End If

                ' Requires key 46 held, Ctrl, Alt and Shift all down, and key 14 pressed in this
                ' poll.
                If Globals.Game.Input.KeyStates(46).IsDown And Globals.Game.Input.ControlDown And Globals.Game.Input.AltDown And Globals.Game.Input.ShiftDown And Globals.Game.Input.KeyStates(14).WasPressed Then
                    Globals.DebugOverlay.Log(TextResources.TextTable.GetText(99136), False)
                    Dim divisor As Integer = 0
                    ' The / operator divides as Double, giving infinity. CInt of infinity raises
                    ' OverflowException, which propagates out of this routine.
                    Dim result As Integer = CInt(5 / divisor)
                End If

            End If
        End Sub

#End Region

    End Module
End Namespace
