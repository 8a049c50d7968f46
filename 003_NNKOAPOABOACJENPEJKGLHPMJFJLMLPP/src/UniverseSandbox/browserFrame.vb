' Shows an in-app web browser panel that also runs tutorials. Navigate loads a URL into the
' browser control, then reads that tutorial's metadata from an XML file in the data folder. The
' XML text is cached until the file name changes, or until Reload, Restart, Close or a load
' failure clears it. History is kept in Browse with BrowseIdx: PageLoaded appends the browser's
' current URL, and back and forward move the index and reload. UpdateFrame must run every frame to
' copy visibility, opacity and position from the web view and animator, and to finish a tutorial
' start.
Imports Squid
Imports System.IO


Namespace UniverseSandbox
Public Class BrowserFrame
    Inherits Frame
    Public WebView As WebViewHost
    Public WithEvents Browser As BrowserControl
    Public WithEvents BrowserCtrls As BrowserControlBar
    Public WithEvents TutorialNext As TutorialButton
    Public WithEvents TutorialEnd As TutorialButton

    ''' <summary>
    ''' Visited URLs. Slot 0 is a placeholder, so real entries start at 1 and a BrowseIdx of 0 means
    ''' nothing has been recorded yet.
    ''' </summary>
    Private Browse() As String
    Private BrowseIdx As Integer

    Public UI As FrameAnimator

    ''' <summary>
    ''' Set by LoadTutorialInfo when a tutorial has a start script, and cleared by UpdateFrame once
    ''' the start phase ends.
    ''' </summary>
    Private InTutorial As Boolean
    Private ShowNavBar As Boolean

    ''' <summary>
    ''' Counts UpdateFrame calls since the tutorial start began; LoadTutorialInfo resets it to 0.
    ''' </summary>
    Private NavMsgTime As Integer

    Public TutorialId As String
    Public TutorialUser As String
    Public TutorialName As String
    Public TutorialLang As String
    Public Screenshots As String
    Public TutorialFile As String
    Public NextTutorial As String
    Public StartScript As String
    Public SubmitDate As String
    Public LastDate As String
    ''' <summary>
    ''' Full text of the last tutorial XML file that was read, reused while CachedFile still matches
    ''' TutorialFile.
    ''' </summary>
    Public XmlCache As String
    Public CachedFile As String

    Public Sub Setup()
        Me.Browser.Setup()

        ' A single placeholder slot lets AddHistory read Browse(BrowseIdx) safely on its first
        ' call.
        ReDim Browse(0)
        BrowseIdx = 0

        Me.TutorialNext.SetStyle(Globals.Theme.Buttons.TutorialNext)
        ' Places the button 10 pixels inside the browser's bottom-right corner. For example, a
        ' browser at (100,50) sized 800x600 with a 120x40 button gives (100+800-10-120,
        ' 50+600-10-40) = (770,600).
        Me.TutorialNext.Position = Geometry.NewPoint(Me.Browser.Position.x + Me.Browser.Size.x - 10 - Me.TutorialNext.Size.x, Me.Browser.Position.y + Me.Browser.Size.y - 10 - Me.TutorialNext.Size.y)
        Me.TutorialNext.Visible = False

        Me.TutorialEnd.SetStyle(Globals.Theme.Buttons.TutorialEnd)
        ' TutorialEnd sits exactly over TutorialNext.
        Me.TutorialEnd.Position = Me.TutorialNext.Position
        Me.TutorialEnd.Visible = False

    End Sub

    Public Sub ResetNavBar()
        ShowNavBar = False
    End Sub

    Public Sub ApplySkin()
        Globals.Interface.Skins.SetImage(Me.Browser, "")
        Me.BrowserCtrls.ApplySkin()
        Globals.Interface.Skins.SetImage(Me.TutorialNext, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(205234))
        Globals.Interface.Skins.SetImage(Me.TutorialEnd, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(205246))
    End Sub

    Public ReadOnly Property ContentTop As Integer
        Get
            Return Me.Position.y + 10
        End Get
    End Property
    Public Function RightEdge() As Integer
        ' X at which the frame is right-aligned on screen with a 10 pixel margin.
        Return Globals.Display.GraphicsWidth() - Me.Size.x - 10
    End Function
    Public Function ScreenWidth() As Integer
        Return Globals.Display.GraphicsWidth()
    End Function


    ''' <summary>
    ''' On screens shorter than 720, the offset follows the mouse: Globals.MapRange takes mouse y
    ''' from 0..height onto -10..-(Size.y-height), so the frame can be scrolled by moving the mouse.
    ''' This branch returns early and skips the clamp below. Taller screens centre the frame,
    ''' clamped at -10; for example, height 1080 and Size.y 1200 gives -60, which becomes -10.
    ''' </summary>
    Public Function TopOffset() As Integer
        Dim X As Double
        Dim Y As Integer
        If Globals.Display.GraphicsHeight() < 720 Then
            X = Globals.MapRange(Globals.Input.Mouse.Position.y, 0, Globals.Display.GraphicsHeight(), -10, -(Me.Size.y - Globals.Display.GraphicsHeight()))
            Return CInt(X)
        Else
            Y = CInt((Globals.Display.GraphicsHeight() - Me.Size.y) / 2)
        End If
        If Y < -10 Then Y = -10
        Return Y
    End Function

    ''' <summary>
    ''' Pushes the loaded tutorial fields to the tutorial panel, then opens NextTutorial if one is
    ''' set.
    ''' </summary>
    Public Sub ApplyTutorialInfo()
        Globals.Interface.TutorialPanel.SetDates(LastDate, SubmitDate)
        Globals.Interface.TutorialPanel.SetScreenshots(Screenshots)
        Globals.Interface.TutorialPanel.SetName(TutorialName)
        Globals.Interface.TutorialPanel.SetLanguage(TutorialLang)
        If NextTutorial <> "" Then
            Me.BrowserCtrls.OpenPage(NextTutorial)
        End If
    End Sub

    Public ReadOnly Property IsActive As Boolean
        Get
            ' Or does not short-circuit, so both web view queries run on every read.
            If Me.WebView.IsNavBarVisible() = True Or Me.WebView.IsLoading() = True Or InTutorial = True Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public Sub UpdateFrame()
        If InTutorial = True Then
            NavMsgTime = NavMsgTime + 1
            ' On the first frame after a tutorial start, the next tutorial page is opened.
            If NavMsgTime = 1 Then
                If Me.NextTutorial <> "" Then
                    Me.BrowserCtrls.OpenPage(Me.NextTutorial)
                End If
            End If

            ' On the sixth call the start phase ends: the nav bar is hidden and the deferred
            ' ApplyTutorialInfo runs.
            If NavMsgTime > 5 Then
                Me.InTutorial = False

                Me.WebView.HideNavBar()
                Me.ApplyTutorialInfo()
                Globals.Interface.TutorialStarted()
            End If
        End If

        Me.WebView.UpdateView()

        ' Opacity, the browser update and the position are only synced while the web view reports
        ' itself visible.
        Me.Visible = WebView.IsVisible()

        If Me.Visible Then
            Me.Opacity = WebView.Opacity()

            Me.Browser.UpdateFrame(WebView.Opacity())

            Me.UI.UpdateView()

            Me.Position = Geometry.NewPoint(CInt(UI.X.Value()), CInt(UI.Y.Value()))
        End If

    End Sub

    Public Sub DrawBrowser()
        If Me.Visible = True Then
            Me.Browser.Draw()
        End If
    End Sub

    Public Function CurrentUrl() As String
        ' Returns an empty string when there is no history (index 0) or the index is out of range.
        If Me.BrowseIdx > 0 And Me.BrowseIdx <= Me.Browse.GetUpperBound(0) Then
            Return Me.Browse(Me.BrowseIdx)
        End If
        Return ""
    End Function
    Private Sub UpdateNavButtons()
        ' Forward is shown only when entries exist beyond the index. Back needs an index above 1,
        ' because slot 0 is not a page.
        If Me.BrowseIdx < Me.Browse.GetUpperBound(0) Then
            Me.BrowserCtrls.ForwardButton.Visible = True
        Else
            Me.BrowserCtrls.ForwardButton.Visible = False
        End If
        If Me.BrowseIdx > 1 Then
            Me.BrowserCtrls.BackButton.Visible = True
        Else
            Me.BrowserCtrls.BackButton.Visible = False
        End If
        If Me.BrowseIdx > 0 Then
            ' Home is hidden only when the current entry equals one fixed URL; with an index of 0
            ' its visibility is left unchanged.
            If Me.Browse(Me.BrowseIdx) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(205278) Then
                Me.BrowserCtrls.HomeButton.Visible = False
            Else
                Me.BrowserCtrls.HomeButton.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' TutorialId and TutorialFile both come from FileTools helpers applied to the URL. An empty id
    ''' shows an error and returns before any field is reset.
    ''' </summary>
    Public Sub LoadTutorialInfo(ByVal SFile As String)
        Me.TutorialId = FileTools.NameNoPath(SFile)

        Me.TutorialFile = FileTools.FileOnly(SFile)

        If Me.TutorialId = "" Then
            Globals.Errors.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(205304), False)
            Exit Sub
        End If

        Try
            Dim SF As System.IO.StreamReader

            ' The file is read only when nothing is cached or the cache came from a different
            ' file.
            If Me.XmlCache = "" Or (Me.CachedFile <> Me.TutorialFile) Then
                SF = IO.File.OpenText(AppPaths.DataFolder() & FileTools.FileOnly(SFile))

                Me.XmlCache = SF.ReadToEnd
                SF.DiscardBufferedData()
                SF.Close()
                SF.Dispose()

                Me.CachedFile = Me.TutorialFile
            End If

            Dim RAM(3) As String
            Dim XML As New Xml.XmlDocument

            ' With no resolver, external DTDs and entities in the XML are not fetched.
            XML.XmlResolver = Nothing
            XML.LoadXml(XmlCache)


            Dim XMLElement As Xml.XmlElement
            Dim XMLNodes As Xml.XmlNodeList
            Dim Xmlnode As Xml.XmlNode
            Dim XMLAttr As Xml.XmlAttribute
            Dim XMLAttr2 As Xml.XmlAttribute
            Dim MatchFound As Boolean

            XMLElement = XML.GetElementById("tutorial")
            XMLNodes = XML.GetElementsByTagName("tutorial")

            ' Fields are cleared first, so a missing attribute, or no matching node, leaves the
            ' field empty instead of holding the previous tutorial's value.
            Me.TutorialName = ""
            Me.TutorialUser = ""
            Me.TutorialLang = ""
            Me.Screenshots = ""
            Me.NextTutorial = ""
            Me.StartScript = ""
            Me.SubmitDate = ""
            Me.LastDate = ""

            MatchFound = False

            ' Every tutorial element is scanned. Exit For only leaves the attribute loop, so a
            ' later element with the same id still matches: it shows a message, then overwrites
            ' only the attributes it has.
            For Each Xmlnode In XMLNodes
                For Each XMLAttr2 In Xmlnode.Attributes
                    If XMLAttr2.Name = "id" And XMLAttr2.Value = Me.TutorialId Then
                        If MatchFound Then MsgBox("Multiple tutorials found with ID = " & Me.TutorialId)
                        MatchFound = True
                        For Each XMLAttr In Xmlnode.Attributes
                            Select Case XMLAttr.Name
                                Case "name"
                                    Me.TutorialName = XMLAttr.Value
                                Case "user"
                                    Me.TutorialUser = XMLAttr.Value
                                Case "lang"
                                    Me.TutorialLang = XMLAttr.Value
                                Case "screenshots"
                                    Me.Screenshots = XMLAttr.Value
                                Case "nexttutorial"
                                    Me.NextTutorial = XMLAttr.Value
                                Case "startscript"
                                    Me.StartScript = XMLAttr.Value
                                Case "submitdate"
                                    Me.SubmitDate = XMLAttr.Value
                                Case "lastdate"
                                    Me.LastDate = XMLAttr.Value
                            End Select
                        Next
                        Exit For
                    End If
                Next
            Next


        Catch ex As Exception
            ' On any read or parse failure the cache is emptied so the next call rereads the file.
            ' The screenshot rewrite and the script start below are skipped.
            MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(205630) & ex.Message)
            Globals.Errors.Log(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(205706), ex)
            XmlCache = ""
            Exit Sub
        End Try


        Dim SListTemp() As String
        Dim SItems As String
        Dim TempIdx As Integer

        ' Entries equal to commerce or edu (trimmed, any case) are replaced by a label, which also
        ' overrides the name and language. The list is rebuilt with a semicolon after every item,
        ' so "a;Edu" becomes "a;Discovery;". An empty string splits into one empty entry.
        SListTemp = Screenshots.Split(";")

        For TempIdx = 0 To SListTemp.GetUpperBound(0)
            Select Case SListTemp(TempIdx).ToLower.Trim
                Case "commerce"
                    SListTemp(TempIdx) = "Featured Missions"
                    TutorialName = "Featured Missions"
                    TutorialLang = "English"
                    Screenshots = ""
                    For Each SItems In SListTemp
                        Screenshots = Screenshots & SItems & ";"
                    Next SItems
                Case "edu"
                    SListTemp(TempIdx) = "Discovery"
                    TutorialName = "Discovery"
                    TutorialLang = "English"
                    Screenshots = ""
                    For Each SItems In SListTemp
                        Screenshots = Screenshots & SItems & ";"
                    Next SItems
            End Select
        Next TempIdx

        ' With a start script, ApplyTutorialInfo is deferred to UpdateFrame, which counts frames
        ' from NavMsgTime 0. The value disc_discovery runs Scripts.Run with Nothing instead of the
        ' name. Without a script, the info is applied at once.
        If Me.StartScript <> "" Then
            Globals.Interface.TutorialPanel.SetDates(Me.LastDate, Me.SubmitDate)
            If Me.StartScript.ToLower = "disc_discovery" Then
                Scripts.Run(Nothing)
            Else
                Scripts.Run(Me.StartScript)
            End If
            Me.WebView.ShowNavBar()
            Me.InTutorial = True
            Me.NavMsgTime = 0
            Globals.Scene.Refresh()
        Else
            ApplyTutorialInfo()
        End If
    End Sub

    Public Sub NextStep()
        Me.TutorialNext.Visible = False
        ' Navigates within the current tutorial file using a fixed suffix followed by
        ' TutorialUser.
        Navigate(Me.TutorialFile & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206102) & Me.TutorialUser)
    End Sub

    Public Sub Navigate(ByVal sURL As String)
        ' Pages ending in .htm reset the tutorial panel before loading.
        If sURL.Trim.EndsWith(".htm") Then
            Globals.Interface.TutorialPanel.Reset()
        End If
        Me.Browser.LoadUrl(sURL)

        ' The same URL is then handed to LoadTutorialInfo, so every navigation reloads tutorial
        ' metadata.
        LoadTutorialInfo(sURL)

    End Sub

    ReadOnly Property IsBusy As Boolean
        Get
            Return Browser.IsBusy()
        End Get
    End Property

    ''' <summary>
    ''' Clamps the index to 1..upper bound. For example, an upper bound of 3 and an index of 4 gives
    ''' 3. With only the placeholder the clamp lands on 0 and nothing loads.
    ''' </summary>
    Private Sub ShowIndex()
        If Me.BrowseIdx < 1 Then Me.BrowseIdx = 1
        If Me.BrowseIdx > Me.Browse.GetUpperBound(0) Then Me.BrowseIdx = Me.Browse.GetUpperBound(0)
        If Me.BrowseIdx = 0 Then Exit Sub
        UpdateNavButtons()
        Me.Browser.LoadUrl(Me.Browse(Me.BrowseIdx))
    End Sub

    ''' <summary>
    ''' Records whatever URL the browser now shows and clears the interface cache.
    ''' </summary>
    Public Sub PageLoaded()
        Globals.Interface.Cache.Clear()
        Me.AddHistory(Me.Browser.CurrentUrl)
    End Sub

    ''' <summary>
    ''' Loads the previous entry without moving BrowseIdx or updating buttons. At index 1 it reloads
    ''' entry 1.
    ''' </summary>
    Public Sub LoadPrevious()
        Dim TempIdx As Integer
        TempIdx = Me.BrowseIdx - 1
        If TempIdx < 1 Then TempIdx = 1
        If TempIdx > Me.Browse.GetUpperBound(0) Then TempIdx = Me.Browse.GetUpperBound(0)
        If TempIdx = 0 Then Exit Sub
        Me.Browser.LoadUrl(Me.Browse(TempIdx))
    End Sub

    Public Sub GoForward()
        Me.BrowseIdx = Me.BrowseIdx + 1
        ShowIndex()
    End Sub

    ''' <summary>
    ''' Dropping the XML cache forces the tutorial file to be reread when the current entry loads
    ''' again.
    ''' </summary>
    Public Sub Reload()
        Me.CachedFile = ""
        Me.XmlCache = ""
        ShowIndex()
    End Sub

    Public Sub GoBack()
        Me.BrowseIdx = Me.BrowseIdx - 1
        ShowIndex()
    End Sub

    ''' <summary>
    ''' Appends only when the URL differs from the current entry. Resizing to the new index drops
    ''' any forward entries: Browse [_,a,b,c] at index 1 plus d becomes [_,a,d] at index 2.
    ''' </summary>
    Public Sub AddHistory(ByVal sFilename As String)
        If Me.Browse(Me.BrowseIdx) <> sFilename Then
            Me.BrowseIdx = Me.BrowseIdx + 1
            ReDim Preserve Me.Browse(Me.BrowseIdx)
            Me.Browse(Me.BrowseIdx) = sFilename
        End If
        UpdateNavButtons()
    End Sub

    ''' <summary>
    ''' Posts two fields to the configured service URL and returns True only when the reply text
    ''' equals one fixed value.
    ''' </summary>
    Public Function CheckServer() As Boolean
        Dim Reply As Web.Response
        Dim Req As New Web.Request
        Reply = New Web.Response
        Req.AddField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206124), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206156), False)
        Req.AddField(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206168), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206202), True)
        Req.SetUrl(Globals.Settings.ServiceUrl)
        Req.SetMethod(Web.RequestMethod.Post)
        Req.Send(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206218))
        If Req.ResultText() = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206410) Then Return True
        Return False
    End Function

    Private Sub BrowserCtrls_Close() Handles BrowserCtrls.CloseClick
        ' During the first two launches, and only with ShowNavBar set, closing first requires
        ' CheckServer. If it fails the whole close is abandoned and the view stays open; otherwise
        ' the game is unpaused and the feedback form is shown.
        If (Globals.Usage.LaunchCount.Value() <= 2 And Me.ShowNavBar = True) Then
            If CheckServer() = False Then
                Exit Sub
            End If
            Globals.Interface.SetPaused(False)
            Globals.Interface.Feedback.Show()
        End If

        Me.WebView.CloseView()
        Globals.Interface.TutorialPanel.CloseTutorial()
        ' Clearing the cache makes the next tutorial load reread its file.
        Me.XmlCache = ""
    End Sub

    Private Sub BrowserCtrls_Forward() Handles BrowserCtrls.ForwardClick
        GoForward()
    End Sub
    Private Sub BrowserCtrls_Back() Handles BrowserCtrls.BackClick
        GoBack()
    End Sub

    ''' <summary>
    ''' Clears the cache, marks the tutorial not completed, and reopens the current tutorial file
    ''' with a fixed suffix.
    ''' </summary>
    Private Sub BrowserCtrls_Restart() Handles BrowserCtrls.RestartClick
        Me.CachedFile = ""
        Me.XmlCache = ""

        Globals.Interface.TutorialPanel.Completed = False
        Navigate(Me.TutorialFile & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206422))
    End Sub

    Private Sub TutorialNext_Click(ByVal Sender As Squid.Control) Handles TutorialNext.OnMouseClick
        ' Next and End each forward a fixed command string to the tutorial panel.
        Globals.Interface.TutorialPanel.RunCommand(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206438))
    End Sub

    Private Sub TutorialEnd_Click(ByVal Sender As Squid.Control) Handles TutorialEnd.OnMouseClick
        Globals.Interface.TutorialPanel.RunCommand(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206478))
    End Sub

End Class
End Namespace
