' Runs a report dialog that sends a user's description, optional email, an attached file path and
' an optional log file through WebHelper.OpenURL. The Load handler fills every caption, picks an
' initial attachment into Url, and sets the checkbox states. The option links then let the user
' change that attachment, reveal hidden options, or open the log. SaveLogFile writes the log on
' demand and records its name in logs, which both OK_Button_Click and lablinkView_LinkClicked
' read. On a failed send, the manual email link is shown instead of closing.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class DialogReportBug
    ''' <summary>
    ''' Path of the attachment file, set in Load and by labLinkChange, and read when sending and by
    ''' labLinkImage; an empty value disables chkImage through updateLabelImage.
    ''' </summary>
    Dim Url As String
    ''' <summary>
    ''' Name of the most recently written log file, assigned only after LogWriter.WriteLog succeeds
    ''' in SaveLogFile.
    ''' </summary>
    Public logs As String
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Both buttons are disabled for the whole send so a second click cannot start a second
        ' report; each early exit and failure path re-enables them.
        OK_Button.Enabled = False
        Cancel_Button.Enabled = False

        ' The missing-email prompt only appears while fewer than two reports have been counted,
        ' and the count rises before the prompt. So count 0 becomes 1 and prompts, while count 2
        ' skips straight to sending even with no email.
        If Common.Stats.BugReportCount.Value < 2 Then
            Common.Stats.BugReportCount.Value += 1

            If Me.txtEmail.Text = "" Then
                Dim tempMessage As Dialogs.CustomMessage = New Dialogs.CustomMessage
                tempMessage.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138634), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138672), False)
                tempMessage.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138682), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138738), False)
                tempMessage.SetTitle(Common.Session.Title)
                tempMessage.SetLayout(Dialogs.E_size.tiny)
                tempMessage.Initialize(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138750))

                ' When the prompt returns the result matching the text at index 138980, the user
                ' is sent back to the email box, highlighted with SystemColors.Info. Any other
                ' result continues and sends without an email.
                If tempMessage.GetResult = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138980) Then
                    OK_Button.Enabled = True
                    Cancel_Button.Enabled = True
                    txtEmail.Focus()
                    txtEmail.BackColor = SystemColors.Info
                    Exit Sub
                End If
            End If

        End If

        ' The attachment path is only included while chkImage is checked.
        Dim logtext As String = If(chkImage.Checked, Url, "")

        If Me.chkScreenshot.Checked = True Then
            ' The log is written here only if it does not exist yet. The second FileExists check
            ' below then decides whether its path is actually added, so a failed SaveLogFile
            ' simply leaves it out.
            If Not FileUtil.FileExists(FileUtil.GetFilePath(logs, "")) Then
                SaveLogFile()
            End If

            If FileUtil.FileExists(FileUtil.GetFilePath(logs, "")) Then
                ' Multiple paths are joined with the separator text at index 138990. For example,
                ' Url "C:\s\a.png" plus log path P gives "C:\s\a.png" & separator & P.
                If logtext <> "" Then
                    logtext = logtext & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138990) & FileUtil.GetFilePath(logs, "")
                Else
                    logtext = FileUtil.GetFilePath(logs, "")
                End If
            End If

        End If


        Dim reportUrl As String
        reportUrl = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138996)

        ' The screenshot flag overrides the default report address with a different one.
        If Common.Session.HasScreenshot Then reportUrl = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139016)

        ' The wait dialog is opened before the blocking OpenURL call. It is closed on success and
        ' only hidden on failure, so the form remains usable for a retry.
        Dim waitDialog As ProgressDialog = New ProgressDialog(Me, 0.0F, True)
        If WebHelper.OpenURL(reportUrl, Me.txtDesc.Text, Me.txtEmail.Text, Me.chkLogs.Checked, logtext, True) = WebHelper.OpenResult.Success Then
            DialogResult = DialogResult.OK
            ' The page view is tracked only for a successful send, using the report address plus a
            ' fixed suffix.
            Common.Tracker.TrackPageView(reportUrl & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139032))
            waitDialog.CloseDialog()
            Close()
        Else
            ' A failed send reveals the manual email link as an alternative and re-enables both
            ' buttons.
            lnkEmailManual.Visible = True
            OK_Button.Enabled = True
            Cancel_Button.Enabled = True
            waitDialog.HideDialog()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub updateLabelImage(ByVal LabelText As String)
        ' An empty path disables the attachment checkbox and leaves labLinkChange enabled, so a
        ' file can still be chosen.
        If LabelText = "" Then
            chkImage.Enabled = False
            chkImage.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139072)
            labLinkChange.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139114)
            labLinkChange.Enabled = True
        Else
            chkImage.Enabled = True
            Dim caption As String = LabelText
            ' The caption shows only the file name. Splitting on backslash and reversing puts the
            ' last segment first, so "C:\shots\img1.png" gives "img1.png". A path without a
            ' backslash is used whole.
            Dim fileNameSplit As String() = caption.Split(CChar("\"))

            Array.Reverse(fileNameSplit)

            chkImage.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139146) & fileNameSplit(0)
            labLinkChange.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139166)
        End If
    End Sub

    Private Sub DialogReportBug_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Layout is suspended so the many caption and position changes below are applied in a
        ' single pass at ResumeLayout.
        SuspendLayout()

        chkLogs.Checked = True


        Me.Text = Common.Session.Title

        ' Crash sessions get different main, OK and Cancel captions from ordinary reports.
        If Common.Session.IsCrash Then

            labMain.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139188)
            OK_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139272)
            Cancel_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139316)

        Else
            labMain.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139328)
            OK_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139384)
            Cancel_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139412)
        End If

        picBox.Image = Common.MainForm.Icon.ToBitmap

        labHead.Text = ""
        labBody.Text = ""

        If Common.Session.IsCrash Then
            labDesc.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139428)
        Else
            labDesc.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139540)
        End If
        labLink.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139652)
        labEmail.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139692)
        chkLogs.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139822)
        labLink.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139860)

        chkImage.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139944)
        labLinkImage.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(139984)
        OK_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140024)
        Cancel_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140052)
        ' labLinkChange sits 12 pixels right of labLinkImage. For example, Left 100 and Width 80
        ' gives 192.
        labLinkChange.Left = labLinkImage.Left + labLinkImage.Width + 12
        labLinkChange.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140076)
        lnkEmailManual.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140098)
        lnkEmailManual.Visible = False
        ' Screenshot sessions take the newest file from the folder path and swap in screenshot
        ' captions. Other sessions take the newest file from the file path.
        If Common.Session.HasScreenshot Then
            Url = FileUtil.GetNewestFile(FileUtil.GetFolderPath(""))
            labMain.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140168)
            chkImage.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140238)
            labDesc.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140294)
        Else
            Url = FileUtil.GetNewestFile(FileUtil.GetFilePath("", ""))
        End If
        ToolTip.SetToolTip(cmdOptions, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140370))
        ' Must run after Url is set, because the checkbox caption and enabled state come from that
        ' path.
        updateLabelImage(Url)
        If Common.Session.HasScreenshot Then
            chkImage.Checked = True
        Else
            ' Setting True and then False raises CheckedChanged at least once whatever the
            ' designer default is, so labLinkImage ends up disabled to match the unchecked box.
            chkImage.Checked = True
            chkImage.Checked = False
        End If

        txtDesc.Focus()
        ' A stored email pre-fills the field, which also keeps the missing-email prompt from
        ' firing.
        If Common.Prefs.UserEmail.Value <> "" Then
            txtEmail.Text = Common.Prefs.UserEmail.Value
        End If

        chkScreenshot.Visible = True
        chkScreenshot.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140420)
        lablinkView.Visible = True
        lablinkView.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140470)

        ResumeLayout()


    End Sub
    Public Sub SaveLogFile()
        Dim logName As String
        Try
            ' The log name is built from the session title, the current date from
            ' Common.FormatDate, and the renderer frame count, joined by fixed text pieces.
            logName = Common.Session.Title & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140482) & Common.FormatDate(Now, False) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140510) & CStr(Common.Renderer.FrameCount) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140520)
            LogWriter.WriteLog(logName, False, False, "")
            ' logs is assigned only after the write returns. If the write throws, logs keeps its
            ' previous value and the exception goes to the error log.
            logs = logName
        Catch ex As Exception
            Common.ErrorLog.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140532), ex)
        End Try
    End Sub
    Private Sub lablinkEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labLink.LinkClicked
        Try
            ' The report address is passed as the argument to a process started from the text at
            ' index 140600.
            Dim topic As String = FileUtil.GetReportAddress("")
            System.Diagnostics.Process.Start(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140600), topic)
        Catch ex As Exception
            Common.ErrorLog.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140620), ex)
        End Try
    End Sub

    Private Sub chkLogs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogs.CheckedChanged
        ' The labLink link is usable only while log sending is checked.
        If chkLogs.Checked Then
            labLink.Enabled = True
        Else
            labLink.Enabled = False
        End If
    End Sub

    Private Sub labLinkImage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labLinkImage.LinkClicked
        Try
            ' Url is opened by the shell; an empty or missing path raises an exception, which is
            ' logged here.
            System.Diagnostics.Process.Start(Url)
        Catch ex As Exception
            Common.ErrorLog.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140672), ex)
        End Try
    End Sub

    Private Sub chkLinkImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImage.CheckedChanged
        ' Unchecking disables only labLinkImage and leaves labLinkChange enabled, so another file
        ' can still be picked.
        If chkImage.Checked Then
            labLinkImage.Enabled = True
            labLinkChange.Enabled = True
        Else
            labLinkImage.Enabled = False
        End If
    End Sub


    Private Sub labLinkChange_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labLinkChange.LinkClicked
        Dim d As System.Windows.Forms.OpenFileDialog = OpenFileDialog1

        ' The dialog opens in the file path folder with the current attachment preselected.
        ' Cancelling leaves Url unchanged.
        d.InitialDirectory = FileUtil.GetFilePath("", "")
        d.Filter = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140734)
        d.FilterIndex = 1
        d.FileName = Url

        If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Url = d.FileName
            updateLabelImage(Url)
            ' Choosing a file re-checks the attachment box even if the user had unchecked it.
            If d.FileName <> "" Then
                chkImage.Checked = True
            End If
        End If
        d = Nothing
    End Sub


    Private Sub lnkEmailManual_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmailManual.LinkClicked
        ' Offered after a failed send, this passes the typed description to Common.OpenEmail along
        ' with two fixed texts.
        Common.OpenEmail(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140922), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(140982), Me.txtDesc.Text)
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labMain.Click

    End Sub

    Private Sub cmdOptions_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        ' The options are revealed once: the options button hides itself, and nothing here hides
        ' them again.
        chkImage.Visible = True
        labLinkImage.Visible = True
        labLinkChange.Visible = True
        chkLogs.Visible = True
        labLink.Visible = True
        cmdOptions.Visible = False
    End Sub

    Private Sub lablinkView_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lablinkView.LinkClicked
        ' Viewing the log uses the same write-if-missing step as sending, so the file opened here
        ' is the one that would be attached.
        If Not FileUtil.FileExists(FileUtil.GetFilePath(logs, "")) Then
            SaveLogFile()
        End If
        Try
            System.Diagnostics.Process.Start(FileUtil.GetFilePath(logs, ""))
        Catch ex As Exception
            Common.ErrorLog.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(141042), ex)
        End Try

    End Sub

End Class
End Namespace
