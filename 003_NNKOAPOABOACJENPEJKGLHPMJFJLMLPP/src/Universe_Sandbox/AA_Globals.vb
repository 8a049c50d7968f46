' Starts the application and runs its main loop until the user quits, then shuts it down.
' AA_Initiate loads settings and core systems, replays any pending restart action, opens a file
' from the command line or from crash recovery, and then loops each frame over input, drawing,
' message pumping and frame pacing. The loop ends when the main window closes or when a quit is
' confirmed through AskToQuit, which talks to the loop through the G.QuitButtonHit and
' G.QuitConfirmed flags. BeginExit and then ExitProgram tear everything down, and ExitProgram does
' its work at most once.
Imports MTV3D65
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports AwesomiumDotNet
Imports Squid
Imports SlimDX
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports Protection

Namespace Universe_Sandbox
Partial Public Module AA_Globals
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub AA_Initiate()
        ' All of startup, the frame loop and the exit call run only when this check returns True;
        ' otherwise the sub returns at once.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(164) Then
            G.MyCulture = ""
            ' The user's culture is read here, before the next line changes the application
            ' culture, so the stored name reflects the machine's real locale.
            G.MyCulture = CultureInfo.CurrentCulture.Name & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6164) & CultureInfo.CurrentCulture.EnglishName
            Application.CurrentCulture = CultureInfo.InvariantCulture 'lol thanks for wasting a day to find out
            Perf.Begin(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6174))
            G.StartupDone = False
            PrepareSystemSetup()
            LoadSettings(0)
            ' The debugger can be attached only here, after LoadSettings has filled G.Options.
            If G.Options.DebugMode Then
                AttachDebugger()
            End If
            CoreObj.PrepareSystemSetup()
            G.SystemReady = True

            'do after settings
            Addons.Start()
            CoreObj.DoSlowStartStuff()

            Dim args As String()
            Messages.AddMessage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6192), False)
            ' A restart action runs only when it is non-empty and the pending flag is also set.
            If S.RestartAction.GetValue() <> "" AndAlso S.RestartPending.GetValue() Then
                RunRestartAction(S.RestartAction.GetValue())
            End If

            args = Environment.GetCommandLineArgs()
            ' Element 0 is the executable path, so an upper bound above 0 means at least one user
            ' argument exists. Only args(1) is used and any further arguments are ignored.
            If args.GetUpperBound(0) > 0 Then
                OpenFromCommandLine(args(1))
            End If

            If S.CrashRecoveryFile.GetValue() <> "" Then
                App.OpenFile(S.CrashRecoveryFile.GetValue(), False, False)
            End If
            ' These three settings are cleared even when nothing was opened, so the next launch
            ' does not reopen the same recovery file or repeat the restart action.
            S.CrashRecoveryFile.SetValue("")
            S.RestartPending.SetValue(False)
            S.RestartAction.SetValue("")

            G.StartupDone = True
            Messages.AddMessage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6234), False)
            App.MainForm.Update()
            CoreObj.FinishStartup()

            Perf.Finish(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6260))
            Messages.AddMessage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6278), Perf.Elapsed(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6310)), 2, 1)

            G.PerfInfo = True
            Perf.Update(GameTime.Current())
            Perf.Update(GameTime.Current())
            Perf.Reset()

            Do 'this is the draw loop. Everything happens here. The drawloop and other main processing stuff
                Input.Poll()
                Perf.Begin(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6328))

                ' Each frame draws one of two paths: DrawEmissive while this call returns True,
                ' otherwise the full MainDrawing.
                If G.HandleDialogBoxFilesystemOperations() Then
                    DrawEmissive()
                Else
                    MainDrawing()
                End If

                ' Pumps pending window messages so the form stays responsive, since this loop
                ' never returns control to a message loop of its own.
                Application.DoEvents()
                App.FrameTimer.SetMode(TimerTypes.Mode.Limited)
                App.FrameTimer.Wait()
                App.ProcessInput()

                Perf.Update(GameTime.Current())
                GameTime.Perf.Update(GameTime.Current())
                Messages.Update()
                Perf.Finish(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6338))

                If MainWindow.IsClosed() Then
                    BeginExit()
                    Exit Do
                End If

                ' AskToQuit runs before the QuitConfirmed check, so a confirmation made in the
                ' dialog ends the loop within the same frame.
                If G.QuitButtonHit Then
                    AskToQuit()
                End If

                If G.QuitConfirmed Then
                    BeginExit()
                    Exit Do
                End If
            Loop

            ExitProgram()
            DoEventsDebug()
        End If
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub BeginExit()
        StopEngines()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub ExitProgram()
        ' The shutdown steps in the Else branch run only when this check returns False.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(168) Then
        Else
            Static hasRun As Boolean = False
            Try
                ' The static flag is set before any shutdown step runs, so a second call returns
                ' at once, even if the first call failed partway through.
                If hasRun Then Return
                hasRun = True

                StopEngines()
                SaveState()
                Messages.Flush()
                Messages.AddMessage("", False)
                Messages.Close()
                Audio.StopAll()
                WaitSeconds(0.05F)
                CoreObj.Shutdown()
                G.HasExited = True
            Catch ex As Exception 'may ignore
                Messages.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6348), ex)
            End Try
        End If
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub AskToQuit()
        Dim dialog As New Dialogs.MessageDialog()
        dialog.AddButton(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6378), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6390), False)
        dialog.AddButton(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6402), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6418), True)
        dialog.SetTitle(G.AppName)
        dialog.SetIcon(Dialogs.DialogIcon.Question)
        dialog.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6434) & G.AppName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6484))
        ' If the result matches, the quit is confirmed. Any other answer clears QuitButtonHit, so
        ' the dialog does not open again on the next frame.
        If dialog.GetResult() = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6490) Then
            G.QuitConfirmed = True
        Else
            G.QuitButtonHit = False
        End If
    End Sub

End Module
End Namespace
