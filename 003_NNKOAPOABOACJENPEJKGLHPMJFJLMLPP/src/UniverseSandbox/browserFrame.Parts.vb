' The web page panel's readable names (BrowserFrame), written from its calls and joined to the program's
' browser panel parts (MKNNOB…): its page view KEMLDN…, its control bar FNKMKJ…, the skin button, the
' interface manager (status line, help pages, refresh), the camera-path manager's script commands, the
' world settings (pause), the screen size and the fader and smoothed values. The server check posts to
' the service address setting, which points at this machine.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Namespace UniverseSandbox
    Public Class BrowserControl
        Inherits N.KEMLDNGMOALPJNMBKDIMLCCFDNJOIGMMJGEF
        Public Sub Setup()
            PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        End Sub
        Public Sub UpdateFrame(ByVal opacity As Single)
            LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK(opacity)
        End Sub
        Public Sub LoadUrl(ByVal url As String)
            GNHLINELHCJPNNLNFEFCOBNEMDLIDJKLCDCB(url)
        End Sub
        Public Function IsBusy() As Boolean
            Return Not DHMGKEAGJACPDJPKCJABENFBJOEOPKBOGPLM
        End Function
        Public ReadOnly Property CurrentUrl As String
            Get
                Return AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG
            End Get
        End Property
    End Class

    Public Class BrowserControlBar
        Inherits N.FNKMKJOKEBKHJDHCPINOFFNDINLGLKNILGPC
        Public Event CloseClick()
        Public Event ForwardClick()
        Public Event BackClick()
        Public Event RestartClick()
        Private Sub OnClosed() Handles Me.Close
            RaiseEvent CloseClick()
        End Sub
        Private Sub OnNext() Handles Me.NextPage
            RaiseEvent ForwardClick()
        End Sub
        Private Sub OnPrevious() Handles Me.PreviousPage
            RaiseEvent BackClick()
        End Sub
        Private Sub OnReload() Handles Me.ReloadPage
            RaiseEvent RestartClick()
        End Sub
        Public ReadOnly Property ForwardButton As Squid.Control
            Get
                Return cmdNext
            End Get
        End Property
        Public ReadOnly Property BackButton As Squid.Control
            Get
                Return cmdPrev
            End Get
        End Property
        Public ReadOnly Property HomeButton As Squid.Control
            Get
                Return cmdHome
            End Get
        End Property
        Public Sub ApplySkin()
            SetupFrame()
        End Sub
        ' Opens a help page by name in the web page panel.
        Public Sub OpenPage(ByVal page As String)
            G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.AGBMEBGPBPHCHBNNOBHHNMEICIFFOJKMNBJD.PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN(page)
        End Sub
    End Class

    Public Class TutorialButton
        Inherits N.GuiButton
        Public Sub SetStyle(ByVal styleName As String)
            NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(styleName)
        End Sub
    End Class

    ' The page view's showing and hiding (a fader), and the navigation bar's state.
    Public Class WebViewHost
        Private ReadOnly fader As New N.GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        Private ReadOnly browser As BrowserControl
        Private navBar As Boolean
        Public Sub New(ByVal browser As BrowserControl)
            Me.browser = browser
        End Sub
        Public Function IsNavBarVisible() As Boolean
            Return navBar
        End Function
        Public Sub ShowNavBar()
            navBar = True
        End Sub
        Public Sub HideNavBar()
            navBar = False
        End Sub
        Public Function IsLoading() As Boolean
            Return browser.IsBusy()
        End Function
        Public Sub UpdateView()
            fader.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        End Sub
        Public Function IsVisible() As Boolean
            Return fader.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()
        End Function
        Public Function Opacity() As Single
            Return fader.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        End Function
        Public Sub CloseView()
            fader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        End Sub
        Public Sub OpenView()
            fader.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
        End Sub
    End Class

    ' The panel's place on screen, eased towards where it is sent.
    Public Class FrameAnimator
        Public ReadOnly X As New AnimatedValue, Y As New AnimatedValue
        Public Sub UpdateView()
            X.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            Y.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        End Sub
        Public Class AnimatedValue
            Inherits N.NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            Public Function Value() As Double
                Return GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
            End Function
        End Class
    End Class

    Public NotInheritable Class Geometry
        Public Shared Function NewPoint(ByVal x As Integer, ByVal y As Integer) As Squid.Point
            Return N.DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(x, y)
        End Function
    End Class

    Public NotInheritable Class FileTools
        ' The file's name without folder and extension.
        Public Shared Function NameNoPath(ByVal path As String) As String
            Return IO.Path.GetFileNameWithoutExtension(path)
        End Function
        Public Shared Function FileOnly(ByVal path As String) As String
            Return IO.Path.GetFileName(path)
        End Function
    End Class

    Public NotInheritable Class AppPaths
        Public Shared Function DataFolder() As String
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data") & IO.Path.DirectorySeparatorChar
        End Function
    End Class

    ' A tutorial's start script, loaded and played from its start: a named one is the intro (Simulation.Scripts),
    ' the discovery tutorial (no name) the tours (Universe_Sandbox.Universe).
    Public NotInheritable Class Scripts
        Public Shared Sub Run(ByVal name As String)
            If name Is Nothing Then Call New Universe_Sandbox.Universe().LoadTourScripts() Else Call New Simulation.Scripts().LoadIntroScript()
            G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.StartPlayback(0)
        End Sub
    End Class

    Namespace Web
        Public Enum RequestMethod
            Post
        End Enum

        Public Class Response
        End Class

        ' A form post; a refused connection or an error status leaves the result empty.
        Public Class Request
            Private ReadOnly fields As New List(Of KeyValuePair(Of String, String))
            Private url As String, result As String = ""
            Public Sub AddField(ByVal name As String, ByVal value As String, ByVal encode As Boolean)
                fields.Add(New KeyValuePair(Of String, String)(name, If(encode, Uri.EscapeDataString(value), value)))
            End Sub
            Public Sub SetUrl(ByVal setting As StringSetting)
                url = setting.Value
            End Sub
            Public Sub SetMethod(ByVal method As RequestMethod)
            End Sub
            Public Sub Send(ByVal action As String)
                Dim post As New HttpFormPost(url)
                post.Fields().Add(New FormField("action", action))
                For Each f In fields
                    post.Fields().Add(New FormField(f.Key, f.Value))
                Next
                Try
                    post.Submit()
                    result = post.GetResponseText()
                Catch ex As Net.WebException
                    result = ""
                End Try
            End Sub
            Public Function ResultText() As String
                Return result
            End Function
        End Class
    End Namespace

    Partial Public Class BrowserFrame
        Public Sub New()
            Browser = New BrowserControl : BrowserCtrls = New BrowserControlBar
            TutorialNext = New TutorialButton : TutorialEnd = New TutorialButton
            WebView = New WebViewHost(Browser) : UI = New FrameAnimator
            Controls.Add(Browser) : Controls.Add(BrowserCtrls) : Controls.Add(TutorialNext) : Controls.Add(TutorialEnd)
        End Sub
        ' A tutorial page opened by address: the frame fades in at the screen's right edge and the page loads
        ' with its tutorial's details (and start script).
        Public Sub Open(ByVal url As String)
            UI.X.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(RightEdge()) : UI.Y.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(TopOffset())
            WebView.OpenView()
            Navigate(url)
        End Sub
    End Class
End Namespace

Public Module BrowserSettings
    Private ReadOnly service As New StringSetting("ServiceUrl", "http://localhost:8642/service")
    ' The tutorial service's address (this machine unless set otherwise).
    <Runtime.CompilerServices.Extension>
    Public Function ServiceUrl(ByVal settings As ReportSettings) As StringSetting
        Return service
    End Function
End Module

Partial Public Class Globals
    Public Shared ReadOnly [Interface] As New InterfaceParts, Theme As New ThemeParts, Usage As New UsageParts,
        Display As New DisplayParts, Input As New InputParts, Errors As New ErrorParts, Scene As New SceneParts

    Public Shared Function MapRange(ByVal value As Double, ByVal fromLow As Double, ByVal fromHigh As Double, ByVal toLow As Double, ByVal toHigh As Double) As Double
        Return G.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(value, fromLow, fromHigh, toLow, toHigh)
    End Function

    Public Class InterfaceParts
        Public ReadOnly Skins As New SkinParts, TutorialPanel As New TutorialParts, Cache As New List(Of String), Feedback As New FeedbackParts
        Public Sub SetPaused(ByVal paused As Boolean)
            G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OLMNJOEDAHOJFGIKOIHPCKMLCDABKOHMMIID = paused
        End Sub
        Public Sub TutorialStarted()
            TutorialPanel.Started = True
        End Sub
    End Class

    Public Class SkinParts
        Public Sub SetImage(ByVal control As Squid.Control, ByVal styleName As String)
            control.Style = styleName
        End Sub
    End Class

    ' The tutorial's details as the panel shows them; its commands go to the tutorial pointer.
    Public Class TutorialParts
        Public LastDate, SubmitDate, Screenshots, Name, Language As String
        Public Completed, Started As Boolean
        Public Sub SetDates(ByVal last As String, ByVal submitted As String)
            LastDate = last : SubmitDate = submitted
        End Sub
        Public Sub SetScreenshots(ByVal list As String)
            Screenshots = list
        End Sub
        Public Sub SetName(ByVal text As String)
            Name = text
        End Sub
        Public Sub SetLanguage(ByVal text As String)
            Language = text
        End Sub
        Public Sub Reset()
            SetDates("", "") : Screenshots = "" : Name = "" : Language = "" : Completed = False
        End Sub
        Public Sub CloseTutorial()
            Reset()
            Started = False
        End Sub
        Public Sub RunCommand(ByVal command As String)
            G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.TutorialPointer.RunCommands(command)
        End Sub
    End Class

    Public Class FeedbackParts
        Public Sub Show()
            Call New UniverseSandbox.Form_EmailRep().Show()
        End Sub
    End Class

    Public Class ThemeParts
        Public ReadOnly Buttons As New ButtonStyles
        Public Class ButtonStyles
            Public ReadOnly TutorialNext As String = "TutorialNext", TutorialEnd As String = "TutorialEnd"
        End Class
    End Class

    Public Class UsageParts
        Public ReadOnly LaunchCount As New LaunchCounter
        ' The start's count of launches.
        Public Class LaunchCounter
            Public Function Value() As Integer
                Return Global.Core.Stats.LaunchCount.GetValue()
            End Function
        End Class
    End Class

    Public Class DisplayParts
        Public Function GraphicsWidth() As Integer
            Return G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB()
        End Function
        Public Function GraphicsHeight() As Integer
            Return G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD()
        End Function
    End Class

    Public Class InputParts
        Public ReadOnly Mouse As New MouseParts
        Public Class MouseParts
            Public ReadOnly Property Position As Squid.Point
                Get
                    Return Squid.GUI.MousePosition
                End Get
            End Property
        End Class
    End Class

    Public Class ErrorParts
        Public Sub Show(ByVal text As String, ByVal onScreen As Boolean)
            G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ShowStatus(text, onScreen)
        End Sub
        Public Sub Log(ByVal text As String, ByVal ex As Exception)
            Globals.ErrorLog.LogException(text, ex)
        End Sub
    End Class

    Public Class SceneParts
        ' The body under the mouse, as the selection (N/Selection.vb) clears it: -99 is none.
        Public HoverActive As Boolean, HoverId As Integer = -99
        Public Sub Refresh()
            G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.MOHLJHIKHDCLOCHLNIAPGLCEBNMPPJEOHAHJ(True)
        End Sub
    End Class
End Class
