' The readable names the main module's launch checks (RunStartupChecks, CheckInstallLocation, HandleExitRequest)
' use, written from their calls; each stands for the program's own state where one exists.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Namespace Core
    ' The simulation clock's frame count and named timings.
    Public NotInheritable Class Simulation
        Public Shared ReadOnly Property FrameCount As Integer
            Get
                Return If(N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG Is Nothing, 0, N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount)
            End Get
        End Property
        Public Shared Sub StartTiming(ByVal name As String)
            N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.BMIPJBDBGLMMOMNEBHFNNINMKIBINGODOPCB(name)
        End Sub
        Public Shared Sub StopTiming(ByVal name As String)
            N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.POLJIBFJCHOFFOMKHPCJMKMPMACDOIDBCNGN(name)
        End Sub
    End Class

    ' The running session: its first frame, names, and the quit request the draw loop obeys.
    Public NotInheritable Class Session
        Public Shared WelcomeShown, ExitPending As Boolean
        Public Shared ReadOnly Property InitialFrameCount As Integer
            Get
                Return If(N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH Is Nothing, 0, N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HAOAGKIBIFPAPDNGPLGNHIIJACJPONNJPBBL)
            End Get
        End Property
        Public Shared ReadOnly Property ProductName As String
            Get
                Return Application.ProductName
            End Get
        End Property
        Public Shared ReadOnly Property CurrentVersion As String
            Get
                Return Application.ProductVersion
            End Get
        End Property
        Public Shared Property QuitRequested As Boolean
            Get
                Return Universe_Sandbox.G.QuitConfirmed
            End Get
            Set(ByVal value As Boolean)
                Universe_Sandbox.G.QuitConfirmed = value
            End Set
        End Property
        Public Shared Function GetScreenMode() As ScreenModes.ScreenMode
            Return If(MainWindow.IsFullScreen(), ScreenModes.ScreenMode.Borderless, ScreenModes.ScreenMode.Windowed)
        End Function
    End Class

    ' The product's online side. No server is reached from here, so the server message stays empty.
    Public NotInheritable Class Online
        Public Shared ServerMessage As String = ""
        Public Shared ReadOnly Property SupportLink As String
            Get
                Return Global.Links.BaseUrl()
            End Get
        End Property
        Public Shared Sub ReportError(ByVal text As String, ByVal ex As Exception)
            Global.logger.LogError(text, ex)
        End Sub
        Public Shared Sub Refresh()
            Global.logger.Log("Online: no server message", True)
        End Sub
        Public Shared Sub OpenPage(ByVal url As String, ByVal inWindow As Boolean)
            Global.Links.OpenUrl(url)
        End Sub
    End Class

    ' The start's progress, shown in the log.
    Public NotInheritable Class Splash
        Public Shared Sub SetStage(ByVal stage As Global.Startup.Stage, ByVal state As Global.Startup.StageState)
            Global.logger.Log("Start stage: " & stage.ToString() & " " & state.ToString(), False)
        End Sub
    End Class

    ' Counters and preferences kept from one run to the next.
    Public NotInheritable Class Stats
        Public Shared ReadOnly LaunchCount As New Universe_Sandbox.S.StoredValue(Of Integer)("LaunchCount", 0)
        Public Shared ReadOnly LastLaunch As New Universe_Sandbox.S.StoredValue(Of String)("LastLaunch", "")
    End Class
    Public NotInheritable Class Preferences
        Public Shared ReadOnly LastVersion As New Universe_Sandbox.S.StoredValue(Of String)("LastVersion", "")
        Public Shared ReadOnly HasRun As New Universe_Sandbox.S.StoredValue(Of Boolean)("HasRun", False)
        Public Shared ReadOnly GraphicsCard As New Universe_Sandbox.S.StoredValue(Of String)("GraphicsCard", "")
        Public Shared ReadOnly RegistrationKey As New Universe_Sandbox.S.StoredValue(Of String)("RegistrationKey", "")
    End Class

    ' The graphics adapter as the engine's device info reports it.
    Public Class DisplayState
        Public ReadOnly Device As New DeviceState
        Public Class DeviceState
            Public ReadOnly Adapter As New AdapterState
        End Class
        Public Class AdapterState
            Public Function IsDetected() As Boolean
                Return N.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG IsNot Nothing
            End Function
            Public Function GetName() As String
                Return N.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetAdapterName()
            End Function
        End Class
    End Class

    Public NotInheritable Class MainWindow
        Public Shared Function IsFullScreen() As Boolean
            Dim w As Form = Universe_Sandbox.App.MainForm
            Return w IsNot Nothing AndAlso w.FormBorderStyle = FormBorderStyle.None AndAlso w.WindowState = FormWindowState.Maximized
        End Function
    End Class

    Public Module CoreHelpers
        Public ReadOnly Display As New DisplayState
        Public Function FormatTimestamp(ByVal value As Date, ByVal withTime As Boolean) As String
            Return N.MNKPMOBLKBLDLNBIONHNIINCMAHMJIJLGNAA(value, withTime)
        End Function
        ' A notice window; the style only tells how it is logged.
        Public Sub ShowNotice(ByVal title As String, ByVal text As String, ByVal style As OnlineTools.NoticeStyle, ByVal button As String, ByVal link As String, ByVal linkText As String)
            Global.logger.Log(style.ToString() & " notice: " & title, False)
            Global.Dialogs.ShowMessage(text, title)
        End Sub
    End Module
End Namespace

Public NotInheritable Class Startup
    Public Enum Stage : Loading : CheckingOnline : Blocked : Ready : End Enum
    Public Enum StageState : Waiting : Running : Done : End Enum
End Class

Public NotInheritable Class ScreenModes
    Public Enum ScreenMode : Windowed : Borderless : FullScreen : End Enum
End Class

Public NotInheritable Class OnlineTools
    Public Enum NoticeStyle : Quiet : Information : Warning : Critical : End Enum

    ' A web query: address, form parameters and agent; Execute returns the reply, or "" when it fails.
    Public Class WebQuery
        Private ReadOnly params As New Specialized.NameValueCollection
        Private address, agent As String
        Private failure As NoticeStyle
        Public Sub AddParameter(ByVal name As String, ByVal value As String, ByVal encode As Boolean)
            params(name) = If(encode, Uri.EscapeDataString(value), value)
        End Sub
        Public Sub SetAgent(ByVal value As String)
            agent = value
        End Sub
        Public Sub SetFailureStyle(ByVal value As NoticeStyle)
            failure = value
        End Sub
        Public Sub SetAddress(ByVal value As String)
            address = value
        End Sub
        Public Function Execute() As String
            Dim u As Uri = Nothing
            If Not Uri.TryCreate(address, UriKind.Absolute, u) Then
                Global.logger.Log("WebQuery: not an address", True)
                Return ""
            End If
            Try
                Using c As New Net.WebClient
                    c.Headers(Net.HttpRequestHeader.UserAgent) = agent
                    Return Text.Encoding.UTF8.GetString(c.UploadValues(u, params))
                End Using
            Catch ex As Exception
                If failure <> NoticeStyle.Quiet Then Global.logger.LogError("WebQuery", ex)
                Return ""
            End Try
        End Function
    End Class
End Class

' The welcome window of a first start; it closes itself after a while, as the start's other message windows do.
Public Class WelcomeForm
    Inherits Form
    Public SaveName As String = ""
    Private ReadOnly closer As New Timer With {.Interval = 15000}

    Public Sub New()
        Text = Application.ProductName
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 140)
        Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        AddHandler ok.Click, Sub() Close()
        Controls.Add(New Label With {.Text = Application.ProductName, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        Controls.Add(ok)
        AcceptButton = ok
        AddHandler closer.Tick, Sub() Close()
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Global.logger.Log("Welcome", False)
        msgWindow.Open.Add(Me)
        closer.Start()
    End Sub
    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        closer.Dispose()
        msgWindow.Open.Remove(Me)
        MyBase.OnFormClosed(e)
    End Sub
End Class

' The autosave: the running simulation saved under the given name by the program's simulation save.
Public NotInheritable Class AutoSave
    Public Shared Sub SaveSimulation(ByVal name As String, ByVal quiet As Boolean, ByVal overwrite As Boolean, ByVal folder As String)
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.SimulationFile.FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(name)
    End Sub
End Class

' The engine window's end: resources released, display restored, window closed.
Public NotInheritable Class Graphics3D
    Public Shared Sub ReleaseResources()
        If N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP IsNot Nothing Then N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.ReleaseAll()
    End Sub
    Public Shared Sub RestoreDisplay()
        Dim w As Form = Universe_Sandbox.App.MainForm
        If w IsNot Nothing Then w.WindowState = FormWindowState.Normal
    End Sub
    Public Shared Sub CloseWindow()
        Dim w As Form = Universe_Sandbox.App.MainForm
        If w IsNot Nothing Then w.Close()
    End Sub
End Class

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA
    ' The user's stored options are read again (the start settings and the stored preferences).
    Public Sub LoadUserOptions()
        Universe_Sandbox.S.Load()
    End Sub
    ' The end of the launch checks: the main window takes the focus.
    Public Sub FinishStartup()
        If Universe_Sandbox.App.MainForm IsNot Nothing Then Universe_Sandbox.App.MainForm.Activate()
    End Sub
End Module
End Namespace
