Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports GL = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' The report dialog, the licence status and the activation form, as the program opens them.
<Collection("Program globals")>
Public Class ReportsTests
    Implements IDisposable
    Private ReadOnly Listener As New Net.HttpListener
    Private ReadOnly Posts As New List(Of String)
    Private ReadOnly Answered As New List(Of String)
    Private ReadOnly SavedAddress As String = Globals.Settings.ReportAddress.GetValue()
    Private ReadOnly SavedEmail As String = Globals.Settings.UserEmail.GetValue()
    Private ReadOnly SavedCount As Integer = Globals.Statistics.BugReportCount.GetValue()

    Public Sub New()
        ' The log, global state, clock and main window, as MainWindow makes them at the start.
        GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        If GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF Is Nothing Then GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
        ' Reports go to a listener on this machine: the address setting points at it.
        Dim port = New Random().Next(20000, 40000)
        Globals.Settings.ReportAddress.SetValue("http://localhost:" & port & "/report/")
        Listener.Prefixes.Add("http://localhost:" & port & "/report/")
        Listener.Start()
        Listener.BeginGetContext(AddressOf OnPost, Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
        Globals.Settings.ReportAddress.SetValue(SavedAddress)
        Globals.Settings.UserEmail.SetValue(SavedEmail)
        Globals.Statistics.BugReportCount.SetValue(SavedCount)
        SettingsFile.Save()
    End Sub

    Private Sub OnPost(ByVal r As IAsyncResult)
        Try
            Dim c = Listener.EndGetContext(r)
            SyncLock Posts
                Posts.Add(New IO.StreamReader(c.Request.InputStream).ReadToEnd())
            End SyncLock
            c.Response.Close()
        Catch ex As ObjectDisposedException
        Catch ex As Net.HttpListenerException
        End Try
    End Sub

    ' Clicks a button of a form the way a user does, answering (closing) each message window the program
    ' opens meanwhile, once it is up, and keeping its title.
    Private Sub ClickAnswering(ByVal form As Form, ByVal button As String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub() AnswerMessages(form)
        t.Start()
        CType(form.Controls.Find(button, True)(0), Button).PerformClick()
        t.Dispose()
        ' Mono's nested message loops may leave the owner itself disabled after the answered message boxes; only
        ' the buttons' own state is the form's doing.
        form.Enabled = True
    End Sub

    Private ReadOnly Seen As New HashSet(Of Form)
    Private Sub AnswerMessages(ByVal owner As Form)
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is owner OrElse Not f.Modal OrElse f.InvokeRequired OrElse Not f.Visible Then Continue For
            If Seen.Add(f) Then Continue For
            Answered.Add(f.Text)
            f.Close()
        Next
    End Sub

    Private Shared Sub Type(ByVal form As Form, ByVal box As String, ByVal text As String)
        form.Controls.Find(box, True)(0).Text = text
    End Sub

    ' The report the feedback button opens (ShowWaitingScreen's window): the description, address and logs the
    ' user gives go to the report sender. Its recipients are hidden texts, which the string table gives as names
    ' that are no mail address, so the send stops before the post and the dialog takes its failure path: it stays
    ' open with the manual e-mail link shown and its buttons on again; nothing reaches the listener.
    <Fact> Public Sub BugReportFailureKeepsDialogOpen()
        Using d As New KJCJJEOJKICPNHMHFOJEGGDGJBHPPIPLIJOC
            d.Show()
            Type(d, "txtDesc", "The orbit jumps after a collision.")
            Type(d, "txtEmail", "user@mail.localhost")
            ClickAnswering(d, "OK_Button")
            Assert.NotEqual(DialogResult.OK, d.DialogResult)
            Assert.True(d.Controls.Find("lnkEmailManual", True)(0).Visible)
            Assert.True(d.Controls.Find("OK_Button", True)(0).Enabled)
            Assert.NotEmpty(Answered)
            Assert.Empty(Posts)
            ' The address given is kept for the next report.
            Assert.Equal("user@mail.localhost", Globals.Settings.UserEmail.GetValue())
        End Using
    End Sub

    ' A blank address sends from the program's fixed sender, which is no mail address here: the sender answers
    ' InvalidAddress before anything is built, and a stored address is cleared.
    <Fact> Public Sub BlankAddressIsInvalidAndClearsStoredAddress()
        Globals.Settings.UserEmail.SetValue("old@localhost")
        Dim result As UniverseSandbox.ErrorReporter.SendResult
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub() AnswerMessages(Nothing)
        t.Start()
        result = UniverseSandbox.ErrorReporter.SendReport("feedback", "text", "", False, "", False)
        t.Dispose()
        Assert.Equal(UniverseSandbox.ErrorReporter.SendResult.InvalidAddress, result)
        Assert.Equal("", Globals.Settings.UserEmail.GetValue())
        Assert.Empty(Posts)
    End Sub

    ' The licence status window shows the unlicensed line: no licence is owned and no refusal was given.
    <Fact> Public Sub LicenceStatusShowsUnlicensed()
        Dim w As New Gui.License("Licence")
        w.UpdateStatus()
        Dim label = w.Controls.OfType(Of Squid.Label)().Single()
        Assert.False(Gui.LockManager.OwnLicense)
        Assert.Equal(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163738), label.Text)
    End Sub

    ' A field that fails its check (address, name of 3+ letters, code of 8+) stops the submit before any send:
    ' nothing is shown, stored or sent and the failed fields turn yellow.
    <Theory>
    <InlineData("not-an-address", "Some User", "ABCDEFGH", "txtEmail")>
    <InlineData("user@mail.localhost", "Al", "ABCDEFGH", "txtName")>
    <InlineData("user@mail.localhost", "Some User", "ABC", "txtCode")>
    Public Sub ActivationChecksFieldsFirst(ByVal email As String, ByVal name As String, ByVal code As String, ByVal failed As String)
        Globals.License.Code = ""
        Using f As New UI.ActivationForm
            f.Show()
            Type(f, "txtName", name)
            Type(f, "txtEmail", email)
            Type(f, "txtCode", code)
            ClickAnswering(f, "OK_Button")
            Assert.Empty(Answered)
            Assert.Equal("", Globals.License.Code)
            Assert.Equal(Color.Yellow, f.Controls.Find(failed, True)(0).BackColor)
        End Using
    End Sub
End Class
