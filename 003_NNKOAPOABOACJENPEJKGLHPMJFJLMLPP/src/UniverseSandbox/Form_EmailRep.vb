' Dialog that sends user feedback through Mailer, optionally with a screenshot, and records
' whether the application should restart, in safe mode, and with a system file auto-loaded. Load
' fills the controls from Common.Settings and Common.AppState. OK and Cancel both run
' SaveRestartOptions before closing, so the restart choices are written on either path. The
' blockClose flag, checked in FormClosing, keeps the form open after a failed send or when the
' user goes back to edit. Counters in Common.Stats stop the email and leave-feedback prompts once
' each counter reaches two.
Namespace UniverseSandbox
Public Class Form_EmailRep
    ''' <summary>
    ''' Set in Load from the saved auto-load file, or else from the current system file;
    ''' SaveRestartOptions writes it back when auto-load is checked, and it stays Nothing when
    ''' neither exists.
    ''' </summary>
    Dim systemFile As String
    ''' <summary>
    ''' While True, FormClosing vetoes every close, including the window's close box, so each path
    ''' that means to close resets it first.
    ''' </summary>
    Dim blockClose As Boolean = False
    ''' <summary>
    ''' Set by AskLeaveFeedback just before it runs the OK path, so AskForEmail does not prompt a
    ''' second time.
    ''' </summary>
    Dim sendConfirmed As Boolean = False
    ''' <summary>
    ''' Set only by lnkOptions; once True, OK and Cancel ask the restart question and overwrite
    ''' chkRestart with the answer.
    ''' </summary>
    Dim optionsShown As Boolean = False
    ''' <summary>
    ''' Set by the caller before the form loads; it may be Nothing, which is why every use goes
    ''' through FileUtil.ValueOrDefault.
    ''' </summary>
    Public ScreenshotPath As String
    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
#Region "Form Functions"

    ''' <summary>
    ''' When restart is unchecked, safe mode and auto-load are cleared whatever their checkboxes
    ''' show, so those boxes only matter together with restart; RestartRequested is set here but
    ''' never reset.
    ''' </summary>
    Private Sub SaveRestartOptions()
        If chkRestart.Checked Then
            Common.AppState.RestartRequested = True
            If chkSafeMode.Checked Then
                Common.Settings.SafeMode.Value = True
            Else
                Common.Settings.SafeMode.Value = False
            End If
            ' Unchecking clears both the name and the file, while checking stores only the file
            ' and leaves AutoLoadSystemName as it was.
            If Not chkAutoLoadSystem.Checked Then
                Common.Settings.AutoLoadSystemName.Value = ""
                Common.Settings.AutoLoadSystemFile.Value = ""
            Else
                Common.Settings.AutoLoadSystemFile.Value = systemFile
            End If
        Else
            Common.Settings.SafeMode.Value = False
            Common.Settings.AutoLoadSystemName.Value = ""
            Common.Settings.AutoLoadSystemFile.Value = ""
        End If
        SettingsFile.Save()
    End Sub

    Private Sub UpdateControls()
        If chkRestart.Checked Then
            chkAutoLoadSystem.Enabled = True
            chkSafeMode.Enabled = True
        Else
            chkAutoLoadSystem.Enabled = False
            chkSafeMode.Enabled = False
        End If
        ' Independent of restart: with no current system file, auto-load stays disabled, e.g.
        ' restart checked and CurrentSystemFile "" gives safe mode enabled and auto-load disabled.
        If Common.AppState.CurrentSystemFile = "" Or Common.AppState.CurrentSystemFile = Nothing Then
            chkAutoLoadSystem.Enabled = False
        End If
        If chkRestart.Checked Then
            OK_Button.Text = ""
            Cancel_Button.Text = ""
        Else
            OK_Button.Text = ""
            Cancel_Button.Text = ""
        End If
        ' Applied last, so for a centred form these texts override the ones set above.
        If StartPosition = FormStartPosition.CenterScreen Then
            OK_Button.Text = ""
            Cancel_Button.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Both buttons are disabled to stop a second send while one runs; every return path re-enables
    ''' them, AskForEmail doing so itself before returning True.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        blockClose = False
        OK_Button.Enabled = False
        Cancel_Button.Enabled = False
        ' Clears the highlight that AskForEmail may have applied on an earlier click.
        txtEmail.BackColor = SystemColors.Window
        If AskForEmail() Then
            Return
        End If
        If optionsShown Then
            chkRestart.Checked = AskRestart()
        End If
        ' Options are saved before sending, so they persist even if the send then fails.
        SaveRestartOptions()
        Dim busy As BusyIndicator
        Dim result As Mailer.SendResult
        busy = New BusyIndicator(Me, 0.0F, True)
        ' The engine is paused for the send and is not resumed anywhere in this form.
        Common.Controller.Execute(Engine.Command.Pause, Engine.CommandOption.None)
        If chkScreenshot.Checked Then
            result = Mailer.SendFeedback("" & Common.Reporter.VersionInfo, txtDesc.Text, txtEmail.Text, True, FileUtil.ValueOrDefault(ScreenshotPath, ""), True)
        Else
            result = Mailer.SendFeedback("" & Common.Reporter.VersionInfo, txtDesc.Text, txtEmail.Text, True, "", True)
        End If
        ' blockClose was reset at the top, so this Close goes through FormClosing.
        If result = Mailer.SendResult.Success Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            busy.Done()
            Close()
        Else
            ' On failure the manual-email link appears, the buttons come back and blockClose keeps
            ' the typed text on screen; the busy indicator is aborted rather than finished.
            lnkEmailManual.Visible = True
            OK_Button.Enabled = True
            Cancel_Button.Enabled = True
            blockClose = True
            busy.Abort()
        End If
    End Sub

    ''' <summary>
    ''' Prompts only while EmailPromptCount is below two and the send did not come from
    ''' AskLeaveFeedback; the counter rises on each such click even when an email is filled in, so
    ''' counts 0 and 1 can prompt and the third click never does. Returns True only for an empty
    ''' email plus the matching answer.
    ''' </summary>
    Private Function AskForEmail() As Boolean
        Dim dialog As CustomMessageBox.Dialog = Nothing
        If Common.Stats.EmailPromptCount.Value < 2 And Not sendConfirmed Then
            Common.Stats.EmailPromptCount.Value += 1
            If txtEmail.Text = "" Then
                dialog = New CustomMessageBox.Dialog()
                dialog.AddButton("", "", False)
                dialog.AddButton("", "", False)
                dialog.Title = Common.AppState.AppName
                dialog.Icon = CustomMessageBox.DialogIcon.Question
                dialog.Message = ""
                If dialog.Ask() = "" Then
                    OK_Button.Enabled = True
                    Cancel_Button.Enabled = True
                    txtEmail.Focus()
                    txtEmail.BackColor = SystemColors.Info
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Callers assign the result straight to chkRestart, so any answer other than the matched one
    ''' turns restart off.
    ''' </summary>
    Private Function AskRestart() As Boolean
        Dim dialog As New CustomMessageBox.Dialog()
        dialog.AddButton("", "", False)
        dialog.AddButton("", "", False)
        dialog.Title = Common.AppState.AppName
        dialog.Icon = CustomMessageBox.DialogIcon.Exclamation
        dialog.Message = ""
        Dim answer As String = dialog.Ask()
        If answer = "" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Shown while FeedbackPromptCount is below two, incrementing it each time. One answer runs the
    ''' full OK path, which closes or blocks the close itself; another keeps the form open on the
    ''' description. Both return True so Cancel stops; any other answer lets Cancel continue.
    ''' </summary>
    Private Function AskLeaveFeedback() As Boolean
        Dim dialog As CustomMessageBox.Dialog = Nothing
        Dim answer As String
        If Common.Stats.FeedbackPromptCount.Value < 2 Then
            Common.Stats.FeedbackPromptCount.Value += 1
            dialog = New CustomMessageBox.Dialog()
            dialog.AddButton("", "", False)
            dialog.AddButton("", "", False)
            dialog.AddButton("", "", False)
            dialog.Title = Common.AppState.AppName
            dialog.Icon = CustomMessageBox.DialogIcon.Question
            dialog.Message = ""
            answer = dialog.Ask()
            If answer = "" Then
                sendConfirmed = True
                ' The handler never reads sender or e, so passing Nothing is harmless.
                OK_Button_Click(Nothing, Nothing)
                Return True
            End If
            If answer = "" Then
                txtDesc.Focus()
                blockClose = True
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Cancel_Button is only visible after lnkOptions has been clicked.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If AskLeaveFeedback() Then
            Return
        End If
        If optionsShown Then
            chkRestart.Checked = AskRestart()
        End If
        ' Cleared here because a failed send may have left it set, which would otherwise veto this
        ' Close.
        blockClose = False
        SaveRestartOptions()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Function ShortFileName(ByVal fileName As String) As String
        Return FileUtil.FileTitle(FileUtil.StripExtension(fileName))
    End Function

    ''' <summary>
    ''' Vetoes closing while blockClose is set.
    ''' </summary>
    Private Sub Form_EmailRep_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blockClose Then
            e.Cancel = True
        End If
    End Sub

    Private Sub Form_EmailRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SuspendLayout()
        Me.Text = Common.AppState.AppName
        labMain.Text = Common.AppState.AppName & ""
        picBox.Image = Common.MainWindow.Icon.ToBitmap()
        labHead.Text = ""
        labBody.Text = ""
        labDesc.Text = ""
        labLink.Text = ""
        labEmail.Text = ""
        ToolTip.SetToolTip(cmdOptions, "")
        chkRestart.Text = "" & Common.AppState.AppName
        ' Restart starts checked, and Cancel stays hidden until the options link is used.
        chkRestart.Checked = True
        lnkEmailManual.Text = ""
        lnkEmailManual.Visible = False
        lnkOptions.Text = ""
        Cancel_Button.Visible = False
        ' A failure reading the saved email is swallowed, leaving the field empty.
        Try
            If Common.Settings.UserEmail.Value <> "" Then
                txtEmail.Text = Common.Settings.UserEmail.Value
            End If
        Catch ex As Exception
        End Try
        ' A saved auto-load file wins and is pre-checked; otherwise the current system file is
        ' offered unchecked; with neither, the box is disabled.
        If Common.Settings.AutoLoadSystemFile.Value <> "" Then
            chkAutoLoadSystem.Checked = True
            chkAutoLoadSystem.Text = "" & ShortFileName(Common.Settings.AutoLoadSystemFile.Value)
            systemFile = Common.Settings.AutoLoadSystemFile.Value
        ElseIf Common.AppState.CurrentSystemFile <> "" Then
            chkAutoLoadSystem.Checked = False
            chkAutoLoadSystem.Text = "" & ShortFileName(Common.AppState.CurrentSystemFile)
            systemFile = Common.AppState.CurrentSystemFile
        Else
            chkAutoLoadSystem.Text = ""
            chkAutoLoadSystem.Enabled = False
        End If
        If Common.Settings.SafeMode.Value Then
            chkSafeMode.Checked = True
        End If
        chkSafeMode.Text = ""
        ' Called after the checkboxes are set, so their enabled states follow restart's default of
        ' checked.
        UpdateControls()
        Try
            ' The screenshot controls are shown and checked only when the file exists; any error
            ' leaves them as they were.
            If FileUtil.FileExists(FileUtil.ValueOrDefault(ScreenshotPath, "")) Then
                chkScreenshot.Visible = True
                chkScreenshot.Text = ""
                chkScreenshot.Checked = True
                lablinkView.Visible = True
                lablinkView.Text = ""
            End If
        Catch ex As Exception
        End Try
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Shell is called without waiting, so the form stays responsive; any failure ends in a message
    ''' box.
    ''' </summary>
    Private Sub labLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labLink.LinkClicked
        Try
            Dim target As String = FileUtil.GetLinkTarget("")
            Shell("" & target, AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            MsgBox("", MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fallback after a failed send: shows a notice, opens the link, prepares a manual email
    ''' carrying the description, waits a second, then loops over AskManualEmailAction.
    ''' </summary>
    Private Sub lnkEmailManual_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmailManual.LinkClicked
        Dim dialog As New CustomMessageBox.Dialog()
        dialog.AddButton("", "", False)
        dialog.Title = Common.AppState.AppName
        dialog.Icon = CustomMessageBox.DialogIcon.Question
        dialog.Message = ""
        dialog.Ask()
        labLink_LinkClicked(Nothing, Nothing)
        Common.PrepareManualEmail("", "", txtDesc.Text)
        Common.Wait(1.0F)
        ' Only an answer that matches none of the branches below leaves the loop; the copy and
        ' reopen actions bring the dialog back.
        Do
            Dim choice As String = AskManualEmailAction()
            If choice = "" Then
                Clipboard.SetText("")
            ElseIf choice = "" Then
                ' The description copy is skipped when the box is empty, matching the button that
                ' AskManualEmailAction adds only in that case.
                If txtDesc.Text <> "" Then
                    Clipboard.SetText(txtDesc.Text)
                End If
            ElseIf choice = "" Then
                labLink_LinkClicked(Nothing, Nothing)
            Else
                If chkRestart.Checked Then
                    ShowRestartNotice()
                End If
                ' Clears the block left by the failed send, so Close succeeds and reports OK.
                blockClose = False
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Cursor = Cursors.Default
                Close()
                Return
            End If
        Loop
    End Sub

    ''' <summary>
    ''' The first button depends on the restart state, and the description button and message text
    ''' are added only when a description exists.
    ''' </summary>
    Public Function AskManualEmailAction() As String
        Dim dialog As New CustomMessageBox.Dialog()
        If chkRestart.Checked Then
            dialog.AddButton("" & Common.AppState.AppName, "", False)
        Else
            dialog.AddButton("" & Common.AppState.AppName, "", False)
        End If
        dialog.AddButton("", "", False)
        If txtDesc.Text <> "" Then
            dialog.AddButton("", "", False)
        End If
        dialog.AddButton("", "", False)
        dialog.Title = Common.AppState.AppName
        dialog.Icon = CustomMessageBox.DialogIcon.Information
        Dim descriptionPart As String = ""
        If txtDesc.Text <> "" Then
            descriptionPart = "" & txtDesc.Text
        End If
        dialog.Message = "" & descriptionPart
        Return dialog.Ask()
    End Function

    ''' <summary>
    ''' A single-button notice; the dialog is closed explicitly once Ask returns.
    ''' </summary>
    Public Sub ShowRestartNotice()
        Dim dialog As New CustomMessageBox.Dialog()
        dialog.AddButton("" & Common.AppState.AppName, "", False)
        dialog.Title = Common.AppState.AppName
        dialog.Icon = CustomMessageBox.DialogIcon.Information
        dialog.Message = "" & Common.AppState.AppName & ""
        dialog.Ask()
        dialog.Close()
    End Sub

#End Region
#Region "controlls"

    Private Sub chkRestart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRestart.CheckedChanged
        UpdateControls()
    End Sub

    ''' <summary>
    ''' One-way: shows the extra restart options and hides the button itself.
    ''' </summary>
    Private Sub cmdOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        labLink.Visible = True
        chkAutoLoadSystem.Visible = True
        chkSafeMode.Visible = True
        cmdOptions.Visible = False
    End Sub

    Private Sub lablinkView_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lablinkView.LinkClicked
        ' Existence is checked again at click time; a failure to open the file is logged rather
        ' than shown.
        If FileUtil.FileExists(FileUtil.ValueOrDefault(ScreenshotPath, "")) Then
            Try
                Process.Start(FileUtil.ValueOrDefault(ScreenshotPath, ""))
            Catch ex As Exception
                Common.Reporter.LogException("", ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One-way switch that makes Cancel reachable and turns on the restart question in the OK and
    ''' Cancel handlers.
    ''' </summary>
    Private Sub lnkOptions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOptions.LinkClicked
        lnkOptions.Visible = False
        optionsShown = True
        OK_Button.Text = ""
        Cancel_Button.Visible = True
        Cancel_Button.Text = ""
    End Sub
#End Region
End Class
End Namespace
