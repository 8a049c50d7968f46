' Runs the license activation dialog, which collects a name, email and code and records them in
' Globals.License. The TextChanged handlers keep three validity flags that the OK click reads
' before doing any work. On OK, the trimmed inputs are stored, and the code is classified as
' valid, legacy valid, legacy rejected, blocked or expired. Every classification then sends one
' Mailer.Send message. The result decides the outcome: the license is saved and the form closes,
' or the buttons are re-enabled with a matching message. UpdateControls fills the captions, and
' Timer_Tick changes the highlight colors that ShowInvalidFields sets.
Namespace UI
Public Class ActivationForm

#Region " FIELD DECLARATIONS "

    Private URL As String

    ''' <summary>
    ''' The three flags start False, so an untouched form fails the OK check. Each TextChanged
    ''' handler sets its own flag, and OK_Button_Click and ShowInvalidFields read them.
    ''' </summary>
    Private validEmail As Boolean
    Private validName As Boolean
    Private validCode As Boolean

    Private counter As Integer

#End Region

#Region " CONSTRUCTOR "
    Public Sub New()
        ' This call runs before InitializeComponent, so it happens before any designer control
        ' exists on the form.
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        Me.InitializeComponent()
    End Sub
#End Region

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The whole submit path runs only when the IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF check with
        ' 2632 returns False. Otherwise the click does nothing.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2632) Then
            If Not (validEmail And validName And validCode) Then
                ' Invalid fields turn yellow and valid ones get the window color. The Timer is
                ' then started, and its ticks keep adjusting those colors.
                ShowInvalidFields()
                Timer.Enabled = True
                Return
            End If

            ' Both buttons stay disabled while the mail is sent. Every early exit below must
            ' re-enable them, or the dialog is left stuck.
            OK_Button.Enabled = False
            Cancel_Button.Enabled = False

            Dim legacyRejected As Boolean
            Dim overlay As BusyOverlay
            Dim expired As Boolean
            Dim subject As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(146960)
            Dim blocked As Boolean
            Dim result As Mailer.SendResult
            Dim body As String

            ' Only space characters are trimmed, and tabs stay. The length checks ran on the
            ' untrimmed text, so a name typed as "  ab " (5 chars) passes validation but is stored
            ' as "ab".
            Globals.License.Email = txtEmail.Text.Trim(" "c).Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(146978), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(146984))
            Globals.License.UserName = txtName.Text.Trim(" "c).Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147006), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147012))
            Globals.License.Code = txtCode.Text.Trim(" "c).Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147034), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147040))

            ' The overlay must be ended on every path: Close on send failure or rejection, and
            ' Finish on success.
            overlay = New BusyOverlay(Me, 0.0F, True)

            subject = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147062)
            body = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147102)
            ' OwnLicense is reset first, so a code that matches no accepting branch is treated as
            ' not activated.
            Globals.License.OwnLicense = False
            legacyRejected = False

            ' A code accepted by IsValidCode skips the legacy checks entirely. Legacy handling
            ' applies only to codes that fail IsValidCode.
            If Globals.License.IsValidCode(Globals.License.Code) Then
                body = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147128)
                Globals.License.OwnLicense = True
                subject = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147150)
            ElseIf Globals.License.IsLegacyCode() Then
                If Globals.License.IsLegacyCodeValid() Then
                    body = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147190)
                    Globals.License.OwnLicense = True
                    subject = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147224)
                Else
                    body = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147260)
                    subject = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147286)
                    legacyRejected = True
                End If
            End If

            ' The blocked and expired checks come after the validity branches, so each can
            ' override the body, the subject and OwnLicense. If both match, the expired text wins
            ' because it is assigned last.
            blocked = False
            If Globals.License.IsBlockedCode(Globals.License.Code) Then
                blocked = True
                body = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147326)
                subject = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147350)
                Globals.License.OwnLicense = False
            End If

            expired = False
            If Globals.License.IsExpiredCode(Globals.License.Code) Then
                expired = True
                body = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147388)
                subject = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147410)
                Globals.License.OwnLicense = False
            End If

            ' The mail is sent for every classification, including rejected codes. The message is
            ' built from the raw text box values rather than the trimmed license fields.
            ' chkLogs.Checked is passed along, and the checkbox starts checked on load.
            result = Mailer.Send(subject, txtName.Text & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147446) & txtEmail.Text & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147454) & txtCode.Text & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147462) & body, txtEmail.Text, chkLogs.Checked, "", False)

            ' On a failed send, the dialog returns before the license is saved, even if the code
            ' was accepted. The user can then retry with the buttons re-enabled.
            If result = Mailer.SendResult.Failed Then
                overlay.Close()
                MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147470), Globals.Info.ProductName)
                OK_Button.Enabled = True
                Cancel_Button.Enabled = True
                Return
            End If

            If Globals.License.OwnLicense Then
                overlay.Finish()
                ' The license is saved only after a send that did not fail. The Home view is then
                ' refreshed so it reflects the new state.
                Globals.License.Save()
                Globals.Views.Home.UpdateLicense()

                ' The log entry is written only for a Sent result. Other non-failed results still
                ' activate the license but leave no log line.
                If result = Mailer.SendResult.Sent Then
                    Globals.Log.Add(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147618), False)
                End If

                ' The dialog closes before the browser reloads. If the reloaded address starts
                ' with the looked-up prefix, the browser returns to its home page.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

                Globals.Views.Home.Browser.Reload()
                If Globals.Views.Home.Browser.GetAddress().StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147658)) Then
                    Globals.Views.Home.Browser.GoHome()
                End If
            Else
                overlay.Close()
                Me.Cursor = Cursors.Default

                ' The messages follow a fixed order: a rejected legacy code first, then blocked,
                ' then expired. So a rejected legacy code that is also blocked shows only the
                ' legacy message and opens no link.
                If legacyRejected Then
                    MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147672), Globals.Info.ProductName)
                ElseIf blocked Then
                    MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(147884), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(148502), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Tools.OpenUrl(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(148540))
                ElseIf expired Then
                    MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(148606), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(148798), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Tools.OpenUrl(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(148840))
                Else
                    MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(148906), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149108), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                OK_Button.Enabled = True
                Cancel_Button.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each text box is colored by its own flag: yellow when invalid, the system window color when
    ''' valid. This way, fixing one field clears only its own highlight.
    ''' </summary>
    Private Sub ShowInvalidFields()
        If validEmail Then
            txtEmail.BackColor = SystemColors.Window
        Else
            txtEmail.BackColor = Color.Yellow
        End If

        If validName Then
            txtName.BackColor = SystemColors.Window
        Else
            txtName.BackColor = Color.Yellow
        End If

        If validCode Then
            txtCode.BackColor = SystemColors.Window
        Else
            txtCode.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' This sets every caption from looked-up strings, but only when the
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF check with 2636 returns False. Otherwise the designer
    ''' texts remain.
    ''' </summary>
    Public Sub UpdateControls()
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2636) Then
            Me.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149154) & Globals.Info.ProductName
            labMain.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149176)
            labHead.Text = ""
            labEmail.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149224)
            labName.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149264)
            OK_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149286)
            Cancel_Button.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149306)
            lnkBuy.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149322)
            lnkWhere.Text = ""
            chkLogs.Enabled = True
            labCode.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149416)
            labCode2.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149442)
            labBody.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149590)
            lnkBuy.Visible = True
            chkLogs.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149864)
            labLink.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149902)
            ToolTip.SetToolTip(cmdOptions, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(149992))
        End If
    End Sub

    ''' <summary>
    ''' The options button is a one-way reveal: it shows the log checkbox and link, then hides
    ''' itself.
    ''' </summary>
    Private Sub cmdOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        chkLogs.Visible = True
        labLink.Visible = True
        cmdOptions.Visible = False
    End Sub

    Private Sub ActivationForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub ActivationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Layout is suspended while the checkbox, icon and captions change, so the form redraws
        ' once at ResumeLayout.
        SuspendLayout()

        ' Setting Checked raises chkLogs_CheckedChanged if the designer value differed, which
        ' keeps labLink enabled.
        chkLogs.Checked = True
        picBox.Image = Globals.MainForm.Icon.ToBitmap
        UpdateControls()

        txtName.Focus()

        Me.ResumeLayout()
    End Sub

    Private Sub labLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labLink.LinkClicked
        Try
            ' The path is wrapped in quotes so that a log path containing spaces still reaches
            ' Notepad as a single argument. Any exception from the lookup or from Shell shows a
            ' message instead.
            Dim Path As String = Tools.GetLogPath("")
            Shell("Notepad.exe " & ControlChars.Quote & Path & ControlChars.Quote, AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox("Cannot open logs!")
        End Try
    End Sub

    Private Sub chkLogs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogs.CheckedChanged
        ' The log link is enabled only while logs are selected to be sent.
        If chkLogs.Checked Then
            labLink.Enabled = True
        Else
            labLink.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' This opens the URL field with the default handler for it. A failure to start the process is
    ''' caught and reported in a message box.
    ''' </summary>
    Private Sub OpenUrlLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            System.Diagnostics.Process.Start(URL)
        Catch ex As Exception
            MsgBox("Cannot open the link.")
        End Try
    End Sub

    ''' <summary>
    ''' This turns the OK button back on after any input change. OK_Button_Click then rechecks the
    ''' flags, so enabling it here does not skip validation.
    ''' </summary>
    Public Sub EnableSubmit()
        OK_Button.Enabled = True
    End Sub

    Private Sub chkOwnLicense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOwnLicense.CheckedChanged
        EnableSubmit()
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        ' The email flag follows Globals.IsValidEmail on the raw text, so surrounding spaces count
        ' during this check.
        If Globals.IsValidEmail(txtEmail.Text) Then
            validEmail = True
        Else
            validEmail = False
        End If

        EnableSubmit()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' проверка имени: просто минимальная длина
        If txtName.Text.Length >= 3 Then
            validName = True
        Else
            validName = False
        End If

        EnableSubmit()
    End Sub

    Private Sub HelpLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuy.LinkClicked, lnkWhere.LinkClicked
        Tools.OpenUrl(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(150178))
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        ' проверка длины кода на минимум
        If txtCode.Text.Length >= 8 Then
            validCode = True
        Else
            validCode = False
        End If

        EnableSubmit()
    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The colors change only when the IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF check with 2640
        ' returns True. They also change only while the system window color is light and low in
        ' saturation (luminance above 0.7, saturation below 0.3).
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2640) Then
            If New HslColor(SystemColors.Window).Luminance > 0.7 And New HslColor(SystemColors.Window).Saturation < 0.3 Then
                ' Each tick passes the same 0.025 and -0.025 steps to ColorTools.Adjust for all
                ' three boxes. Boxes already at the window color are adjusted too, not only the
                ' yellow ones.
                txtEmail.BackColor = ColorTools.Adjust(New HslColor(txtEmail.BackColor), 0.025F, -0.025F).ToColor()
                txtCode.BackColor = ColorTools.Adjust(New HslColor(txtCode.BackColor), 0.025F, -0.025F).ToColor()
                txtName.BackColor = ColorTools.Adjust(New HslColor(txtName.BackColor), 0.025F, -0.025F).ToColor()
            End If
        End If
    End Sub

    Private Sub TooltipTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TooltipTimer.Tick
        ' The counter is touched only when the form is fully opaque. A value of 1 resets it to 0,
        ' and every other value is left unchanged.
        If Me.Opacity = 1 Then
            Select Case counter
                Case 0
                Case 1
                    counter = 0
            End Select
        End If
    End Sub

    Private Sub ActivationForm_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
    End Sub

End Class
End Namespace
