Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA

    ''' <summary>
    ''' Runs once at launch. The order matters: autosave, online refresh, notices, recorded
    ''' settings, registration check, welcome dialog, then FinishStartup.
    ''' </summary>
    Public Sub RunStartupChecks()

        ' When this call with 172 returns True the method leaves at once, so no autosave, no
        ' preferences are written, no welcome form is shown and FinishStartup is not called.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(172) Then Exit Sub

        ' begindebug is set only in the frame-0 notice branch and is read after the main Try, so
        ' the process end there happens even if later steps throw.
        Dim begindebug As Boolean = False
        Dim FirstRun = False

        Try
            ' FirstRun is true only when no frames have advanced since the session began. If the
            ' check throws, FirstRun stays False.
            If Core.Simulation.FrameCount = Core.Session.InitialFrameCount Then
                FirstRun = True
            Else
                FirstRun = False
            End If
        Catch ex As Exception

        End Try

        ' TXT is the autosave name and is also passed to the welcome form, so both use the same
        ' name.
        Dim TXT As String = Core.Session.ProductName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6502) & Core.FormatTimestamp(Now, False) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6524) & Core.Simulation.FrameCount & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6534)

        Try
            ' An empty simulation is not saved. A failed save is reported, and startup continues.
            If Core.Simulation.FrameCount > 0 Then
                AutoSave.SaveSimulation(TXT, False, False, "")
            End If
        Catch ex As Exception
            Core.Online.ReportError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6546), ex)
        End Try

        ' The splash stage is marked as running before the online refresh, so it stays on screen
        ' while Refresh blocks.
        Core.Splash.SetStage(Startup.Stage.CheckingOnline, Startup.StageState.Running)

        Try
            ' A failed refresh is ignored, so later checks read whatever ServerMessage already
            ' holds.
            Core.Online.Refresh()
        Catch ex As Exception

        End Try

        Try
            ' Counts 0 to 49 qualify. If ServerMessage contains that text, a notice is shown first
            ' and a URL is opened after it, in that order.
            If Core.Simulation.FrameCount < 50 Then
                If Core.Online.ServerMessage.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6594)) Then
                    Core.ShowNotice(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6628), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6642), OnlineTools.NoticeStyle.Information, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6880), "", "")
                    Links.OpenUrl(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(6888))
                End If
            End If

            ' This only applies on frame 0 within the first 9 launches. Setting begindebug makes
            ' the process end below, without calling FinishStartup.
            If Core.Simulation.FrameCount = 0 And Core.Stats.LaunchCount.GetValue() < 10 Then

                Try
                    ' The flag is set before ShowNotice, so the process still ends even if showing
                    ' the notice throws.
                    begindebug = True

                    Core.ShowNotice(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7084), Core.Online.ServerMessage & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7152) & SystemInfo.Describe(False) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7188) & Core.Online.SupportLink, OnlineTools.NoticeStyle.Critical, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7198), "", "")

                Catch ex As Exception

                End Try

            End If

            ' These values are written before the registration check, so they are kept even if
            ' startup is blocked.
            Core.Preferences.LastVersion.SetValue(Core.Session.CurrentVersion)
            Core.Preferences.HasRun.SetValue(True)

            ' AndAlso stops at the first False, so Display and Device are only read when the ones
            ' before them are not Nothing. The card name is stored only on the first run.
            If FirstRun AndAlso Core.Display IsNot Nothing AndAlso Core.Display.Device IsNot Nothing AndAlso Core.Display.Device.Adapter.IsDetected() Then
                Core.Preferences.GraphicsCard.SetValue(Core.Display.Device.Adapter.GetName())
            End If

            ' Now.ToString() uses the current culture's date format, so the stored text depends on
            ' regional settings.
            Core.Stats.LastLaunch.SetValue(Now.ToString())

            ' User options load after the preferences above are written and before the
            ' registration check. An exception here skips the rest of this Try, including the
            ' welcome form, but FinishStartup still runs.
            LoadUserOptions()

            Dim MyErrors As String = ""
            Try

                ' Not applies to the whole comparison, so this reads as "key is not empty and
                ' first run". And evaluates both sides, so the key is read even when FirstRun is
                ' False.
                If Not Core.Preferences.RegistrationKey.GetValue() = "" And FirstRun Then

                    ' The query gets two fixed parameters, the product name as agent and quiet
                    ' failure handling. Its address has the stored key between two fixed pieces.
                    ' Execute's returned text is compared with one fixed string below.
                    Dim nparser As New OnlineTools.WebQuery
                    nparser.AddParameter(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7206), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7258), False)
                    nparser.AddParameter(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7270), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7308), False)
                    nparser.SetAgent(Core.Session.ProductName)
                    nparser.SetFailureStyle(OnlineTools.NoticeStyle.Quiet)
                    nparser.SetAddress(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7324) & Core.Preferences.RegistrationKey.GetValue() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7572))
                    ' MyErrors stays empty when the check is skipped or throws, so nothing is
                    ' blocked then.
                    MyErrors = nparser.Execute()
                End If
            Catch ex As Exception
                Core.Online.ReportError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7634), ex)
            End Try

            ' Only an exact match with this one string blocks startup. Any other reply, including
            ' an empty one, goes on to the welcome form.
            If MyErrors = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7690) Then
                Core.Splash.SetStage(Startup.Stage.Blocked, Startup.StageState.Running)

                ' The dialog shows the support link together with the stored registration key.
                Dialogs.ShowMessage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7702) & Core.Online.SupportLink, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7716), Core.Preferences.RegistrationKey.GetValue(), True, "", False)

                Core.Session.QuitRequested = True
                ' This skips the welcome form, but FinishStartup still runs.
                Exit Try
            End If

            ' This page is opened only on the unblocked path, before the welcome form is created.
            Core.Online.OpenPage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7774), False)

            Dim Frm As WelcomeForm

            Frm = New WelcomeForm

            ' In full-screen mode the form is made TopMost so it stays above the main window.
            If Core.MainWindow.IsFullScreen() Then

                Frm.TopMost = True

            End If

            ' The form gets the same name that the autosave above used.
            Frm.SaveName = TXT

            ' With no parent, the form is centered on the screen rather than placed by default
            ' rules.
            If Frm.Parent Is Nothing Then
                Frm.StartPosition = FormStartPosition.CenterScreen
            End If

            ' ShowDialog blocks until the user closes the form. Dispose is needed because a form
            ' shown modally is not disposed when it closes.
            Frm.ShowDialog()
            Frm.Dispose()
            ' This is set only after the modal dialog closes.
            Core.Session.WelcomeShown = True

        Catch ex As Exception

        End Try

        ' End stops the process at once, so FinishStartup is never reached on the frame-0 debug
        ' path.
        If begindebug = True Then

            End

        End If

        ' Every path that gets past the early exit and is not ended by begindebug arrives here,
        ' because the main Try swallows all exceptions.
        FinishStartup()

    End Sub


    ''' <summary>
    ''' Warns when the program runs from a path containing either of two fixed texts. The check is
    ''' skipped for network-deployed installs, and any exception is swallowed, so this never stops
    ''' startup.
    ''' </summary>
    Public Sub CheckInstallLocation()


        ' When this call with 176 returns True, no path check is made.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(176) Then Exit Sub
        Try

            ' Only installs that are not network-deployed are checked. The message only warns and
            ' does not stop startup.
            If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed = False Then
                ' Or evaluates both Contains calls, so a match on either text alone is enough to
                ' show the message.
                If Application.ExecutablePath.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7818)) Or Application.ExecutablePath.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7860)) Then
                    MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7900) & Core.Session.ProductName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(7940) & Core.Session.ProductName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(8188), Core.Session.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Does nothing unless ExitPending is set. Otherwise it releases 3D resources, restores the
    ''' display when an adapter is detected, and closes the window only in windowed mode. It has no
    ''' Try, so an exception here skips StopTiming and reaches the caller.
    ''' </summary>
    Public Sub HandleExitRequest()

        If Core.Session.ExitPending Then
            Print(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(8386))

            ' This and StopTiming measure the whole shutdown.
            Core.Simulation.StartTiming(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(8418))


            ' Resources are released before the display is restored and before the window is
            ' closed.
            Graphics3D.ReleaseResources()

            If Core.Display.Device.Adapter.IsDetected() = True Then
                Graphics3D.RestoreDisplay()

            End If


            ' Only windowed mode closes the window. Borderless mode and any other mode leave it
            ' open here.
            Select Case Core.Session.GetScreenMode()

                Case ScreenModes.ScreenMode.Windowed
                    Graphics3D.CloseWindow()

                Case ScreenModes.ScreenMode.Borderless

            End Select

            ' This runs only when nothing above threw, so the timing is recorded only for a
            ' complete shutdown.
            Core.Simulation.StopTiming(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(8438))


        End If


    End Sub

End Module
End Namespace
