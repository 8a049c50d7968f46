' Sends a user report by building a MailMessage and posting its parts as form fields to the
' address in Globals.Settings.ReportAddress; no SMTP send is made. SendReport picks the sender and
' recipient, builds the subject, appends error-log text to the message, then calls Send and turns
' its result into dialogs and statistics counters. The two shared fields carry the diagnostics
' flag and the attachment list from SendReport into Send, so they must be set before Send runs,
' and each call to SendReport overwrites them. Send returns Sent, Failed or InvalidAddress, and
' SendReport passes that value back to its caller.
Namespace UniverseSandbox
Partial Public Class ErrorReporter
    ''' <summary>
    ''' Controls whether Send attaches a screenshot, the error log and the simulation log, and
    ''' whether SendReport appends the full log text or only the summary.
    ''' </summary>
    Private Shared mIncludeDiagnostics As Boolean
    ''' <summary>
    ''' Attachment paths joined by "|". For example, "a.txt|b.png" gives two files, and an empty
    ''' string means no file attachments.
    ''' </summary>
    Private Shared mAttachmentFiles As String

    ''' <summary>
    ''' Returns Send's result. The userEmail, recipient and counter choices all depend on the
    ''' lowered reportType.
    ''' </summary>
    Public Shared Function SendReport(ByVal reportType As String, ByVal message As String, ByVal userEmail As String, ByVal includeDiagnostics As Boolean, ByVal attachmentFiles As String, ByVal showErrors As Boolean) As SendResult
        mIncludeDiagnostics = includeDiagnostics
        mAttachmentFiles = attachmentFiles
        ' Both start empty. If the settings calls below throw before sender is assigned, sender
        ' stays "", and Send then returns InvalidAddress because MailAddress rejects an empty
        ' string.
        Dim sender As String = "", recipient As String = ""
        Try
            ' A supplied email is stored in settings, saved, and used as the From address.
            If userEmail <> "" Then
                Globals.Settings.UserEmail.SetValue(userEmail)
                sender = userEmail
                SettingsFile.Save()
            Else
                ' With no email supplied, a fixed looked-up string becomes the sender, and any
                ' stored email is cleared and saved.
                sender = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109118)
                If Globals.Settings.UserEmail.GetValue() <> "" Then
                    Globals.Settings.UserEmail.SetValue("")
                    SettingsFile.Save()
                End If
            End If
        Catch ex As Exception
        End Try
        ' Exact matches on the lowered type are tried first. Case Else then tries two prefix tests
        ' and falls back to a default recipient.
        Select Case reportType.ToLower
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109180)
                recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109196)
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109252), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109270)
                recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109290)
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109350)
                recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109364)
            Case Else
                If reportType.ToLower().StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109418)) Then
                    recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109432)
                ElseIf reportType.ToLower().StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109486)) Then
                    recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109504)
                Else
                    recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109574)
                End If
        End Select
        ' This test runs after the Select, so a matching prefix replaces whatever recipient was
        ' chosen above.
        If reportType.ToLower.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109626)) Then
            recipient = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109650)
        End If
        ' From here on, reportType holds the whole subject: product name, version string and the
        ' caller's type joined with two looked-up separators. Every later test on reportType runs
        ' against this composed text.
        reportType = Globals.AppInfo.ProductName & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109714) & VersionInfo.GetVersionString(True) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109724) & reportType
        ' The same flag later makes Send attach the screenshot and both logs, so full text and
        ' attachments go together.
        If mIncludeDiagnostics Then
            message &= Globals.ErrorLog.GetFullText()
        Else
            message &= Globals.ErrorLog.GetSummary()
        End If
        Dim result As SendResult
        Try
            ' Send reads mIncludeDiagnostics and mAttachmentFiles, which were set at the top of
            ' this method. An exception that escapes Send, such as a rejected recipient address,
            ' is shown in a message box here.
            result = Send(sender, recipient, "", "", reportType, message)
        Catch ex As Exception
            MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109734) & ex.Message)
        End Try
        Select Case result
            ' The Failed dialog respects showErrors.
            Case SendResult.Failed
                If showErrors Then
                    MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109768), Globals.AppInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Case SendResult.InvalidAddress
                ' The InvalidAddress dialog ignores showErrors and is suppressed only when the
                ' subject starts with the looked-up prefix.
                If Not reportType.ToLower().StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109982)) Then MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110000), Globals.AppInfo.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case SendResult.Sent
                Dim counter As IntegerSetting
                ' Counters change only after a successful send. Each one is read, incremented by
                ' one and written back.
                If reportType.ToLower() = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110096) Then
                    counter = Globals.Statistics.BugReportsSent
                    counter.SetValue(counter.GetValue() + 1)
                    SettingsFile.Save()
                End If
                ' Feedback counts only when attachment paths were passed in. Because And is used,
                ' both sides are evaluated.
                If reportType.ToLower() = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110114) And attachmentFiles <> "" Then
                    counter = Globals.Statistics.FeedbackSent
                    counter.SetValue(counter.GetValue() + 1)
                    SettingsFile.Save()
                End If
                If reportType.ToLower.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110130)) Then
                    counter = Globals.Statistics.CrashReportsSent
                    counter.SetValue(counter.GetValue() + 1)
                End If
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Builds the message, attaches files with retries, wraps the body, then posts every part over
    ''' HTTP. A success reply gives Sent. Any exception during the post gives InvalidAddress or
    ''' Failed, depending on its message text.
    ''' </summary>
    Private Shared Function Send(ByVal fromAddress As String, ByVal toAddress As String, ByVal bccAddress As String, ByVal ccAddress As String, ByVal subject As String, ByVal body As String) As SendResult
        Dim mail As New Net.Mail.MailMessage
        Try
            ' An unparseable sender returns InvalidAddress before anything is attached. The To
            ' address below has no such guard, so a bad recipient throws out to SendReport.
            mail.From = New Net.Mail.MailAddress(fromAddress)
        Catch ex As Exception
            Return SendResult.InvalidAddress
        End Try
        mail.To.Add(New Net.Mail.MailAddress(toAddress))
        Dim done As Boolean = False
        Dim retries As Integer = 5
        Dim retryDelay As Single = 0.35
        ' Retry pattern: a success leaves the loop through Exit For, and a failure is logged,
        ' followed by a Globals.Wait(retryDelay) and the next pass, up to five passes. With
        ' diagnostics off, the body does nothing on each pass and no screenshot is attached.
        For i As Integer = 1 To retries
            Try
                If mIncludeDiagnostics Then
                    Dim screenshot As New Net.Mail.Attachment(ScreenCapture.SaveScreenshot(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110148)))
                    mail.Attachments.Add(screenshot)
                    Exit For
                End If
            Catch ex As Exception
                Globals.ErrorLog.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110180), ex)
                Globals.Wait(retryDelay)
            End Try
        Next i
        If mAttachmentFiles <> "" Then
            ' Each path is attached on its own. A path that still fails after five attempts is
            ' skipped, and the remaining files are still tried.
            Dim files() As String = mAttachmentFiles.Split("|"c)
            For i As Integer = 0 To files.GetUpperBound(0)
                ' After a failure, Continue For moves to the next attempt. After a success,
                ' control falls through to Exit For, so each file is added once.
                For attempt = 1 To retries
                    Try
                        Dim fileAttachment As New Net.Mail.Attachment(files(i))
                        mail.Attachments.Add(fileAttachment)
                    Catch ex As Exception
                        Globals.ErrorLog.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110252), ex)
                        Globals.Wait(retryDelay)
                        Continue For
                    End Try
                    Exit For
                Next attempt
            Next i
        End If
        ' The log is saved before it is attached so the attached file holds its current contents.
        ' On failure the log is closed, so the next pass saves it again from a closed state.
        For i As Integer = 1 To retries
            Try
                If mIncludeDiagnostics Then
                    Globals.ErrorLog.Save()
                    Dim logAttachment As New Net.Mail.Attachment(Globals.ErrorLog.FilePath())
                    mail.Attachments.Add(logAttachment)
                    Exit For
                End If
            Catch ex As Exception
                Globals.ErrorLog.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110322), ex)
                Globals.Wait(retryDelay)
                Globals.ErrorLog.Close()
            End Try
        Next i
        ' Same save, attach and retry pattern as the error log, applied to the simulation log.
        ' Failures are still written to the error log.
        For i As Integer = 1 To retries
            Try
                If mIncludeDiagnostics Then
                    Globals.SimulationLog.Save()
                    Dim logAttachment As New Net.Mail.Attachment(Globals.SimulationLog.FilePath())
                    mail.Attachments.Add(logAttachment)
                    Exit For
                End If
            Catch ex As Exception
                Globals.ErrorLog.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110396), ex)
                Globals.Wait(retryDelay)
                Globals.SimulationLog.Close()
            End Try
        Next i
        ' Bcc and CC are added only for non-empty addresses. SendReport passes "" for both, so
        ' neither is added from that path.
        If bccAddress IsNot Nothing And bccAddress <> String.Empty Then mail.Bcc.Add(New Net.Mail.MailAddress(bccAddress))
        If ccAddress IsNot Nothing And ccAddress <> String.Empty Then mail.CC.Add(New Net.Mail.MailAddress(ccAddress))
        mail.Subject = subject
        Dim html As String = body
        ' The body is wrapped between a fixed leading string and a fixed trailing string. The two
        ' replacements that follow then run over the whole wrapped text, wrapper included.
        html = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110468) & html
        html &= FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110658)
        html = html.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110724), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110732))
        html = html.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110744), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110762))
        mail.IsBodyHtml = True
        mail.Body = html
        mail.Priority = Net.Mail.MailPriority.Normal
        Try
            ' Only the From address, the first To address, the subject, the body and the
            ' attachments are posted. Priority and HTML settings on the MailMessage are not sent
            ' as fields.
            Dim post As New HttpFormPost(Globals.Settings.ReportAddress.GetValue())
            post.Fields().Add(New FormField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110866), mail.From.Address))
            post.Fields().Add(New FormField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110880), mail.To(0).Address))
            post.Fields().Add(New FormField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110902), mail.Subject))
            post.Fields().Add(New FormField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110920), mail.Body))
            For Each item In mail.Attachments
                ' Each attachment is posted as a binary field built from its stream and name, all
                ' under the same field name.
                post.Fields().Add(New FormField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110946), item.ContentStream, FormField.FieldKind.Binary, item.Name))
            Next
            post.Submit()
            Dim response As String = post.GetResponseText()
            ' The reply must contain both looked-up strings. Otherwise the thrown message carries
            ' the reply text, so that text also decides below whether the result is InvalidAddress
            ' or Failed.
            If Not (response.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(110974)) And response.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111008))) Then
                Throw New Exception(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111058) & response)
            End If
            Globals.ErrorLog.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111134), False)
            ' Disposing the MailMessage also disposes its attachments and their streams. The logs
            ' are closed after the upload.
            mail.Dispose()
            Globals.ErrorLog.Close()
            Globals.SimulationLog.Close()
            Return SendResult.Sent
        Catch ex As Exception
            ' When an inner exception exists, its message is placed between two looked-up strings
            ' in the log entry.
            If ex.InnerException Is Nothing Then
                Globals.ErrorLog.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111190), ex)
            Else
                Globals.ErrorLog.LogException(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111240) & ex.InnerException.Message & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111320), ex)
            End If
            mail.Dispose()
            Globals.ErrorLog.Close()
            ' The result is chosen by searching the exception message for either of two strings.
            ' Any other failure returns Failed.
            If ex.Message.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111356)) = True Or ex.Message.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(111396)) = True Then
                Return SendResult.InvalidAddress
            Else
                Return SendResult.Failed
            End If
        End Try
    End Function
End Class
End Namespace
