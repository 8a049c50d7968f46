' What Startup.Initialize needs beyond Startup.vb, written from its calls. AppState is the global
' module under the names Startup uses: its engine objects are the global module's fields.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports MTV3D65

Namespace UniverseSandbox
Partial Public Module Startup
    Private Sub OnThreadException(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        AppState.DevConsole.LogError("Unhandled exception", e.Exception)
    End Sub

    Private Sub SetUpErrorHandling()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
    End Sub

    ' The engine builder of the main module.
    Private Sub CreateEngine()
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.PGEOELAGEMPLAHFNEPKDPMKKLAEJLEFEGPCC()
    End Sub

    ' After a failed engine start: the engine is released and the window closed.
    Private Sub ClearAll()
        If AppState.Engine IsNot Nothing Then AppState.Engine.ReleaseAll()
        N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Close()
    End Sub

    ' The screen-size render surfaces the drawing uses.
    Private Sub LoadRenderTargets()
        Dim s = AppState.Scene
        If s Is Nothing Then Return
        N.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA = s.CreateRenderSurfaceEx(-1, -1, CType(0, CONST_TV_RENDERSURFACEFORMAT), True, True, 1)
    End Sub

    ' A resized main window is drawn again at once. Hooking twice keeps one handler.
    Private Sub HookEvents()
        RemoveHandler N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Resize, AddressOf OnMainWindowResize
        AddHandler N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Resize, AddressOf OnMainWindowResize
    End Sub

    Private Sub OnMainWindowResize(ByVal sender As Object, ByVal e As EventArgs)
        AppState.Renderer.RenderScene(False)
    End Sub

    ' The program's objects the per-frame step uses and no other part creates, made once the engine runs.
    Public Sub CreateFrameObjects()
        N.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
        N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        N.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.CameraScript
        ' Its camera paths and captions, which the scripts fill (only a video capture set them up).
        N.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        N.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.FrameRenderer
        N.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        N.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.Initialize()
        If AppState.Gui IsNot Nothing Then AppState.Gui.Show()
        ' The mouse tool's velocity/spin tools and orbit display (its members use them unchecked).
        N.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        ' The far-body point sprites the body update switches on (their mesh is made once the scene exists).
        N.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        ' The simulation's physics start fresh (switched on, with its statistics gauges) once the window objects exist,
        ' with the render scale fitted to its bodies (the default scale while there are none).
        N.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ResetPhysics()
        N.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.AutoFitRenderScale()
    End Sub

    ' The view camera of the scene, with its perspective (the field of view that the field-of-view pop-up's reset
    ' gives), and the main camera handler.
    Public Sub SetUpCamera()
        N.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ViewCamera With {.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP = New TVCamera, .DOPKNPIPKCFBMMNDIHLMPACDCLFOHACBMEMA = 60.0F}
        N.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
    End Sub
End Module
End Namespace

Public NotInheritable Class AppState
    Public Shared ReadOnly DevConsole As New DevConsoleState
    Public Shared ReadOnly Options As New Subsystem, Assets As New Subsystem, History As New Subsystem, Labels As New Subsystem, Sky As New Subsystem
    Public Shared ReadOnly Timing As New TimingState
    Public Shared ReadOnly Settings As New SettingsState
    Public Shared ReadOnly Physics As New PhysicsState
    Public Shared ReadOnly Renderer As New RendererState
    Public Shared ReadOnly Camera As New CameraState
    Public Shared ReadOnly Display As New DisplayState
    Public Shared ReadOnly Hardware As New HardwareState
    Public Shared ReadOnly Capabilities As New CapabilitiesState
    Public Shared ReadOnly Audio As New AudioState
    Public Shared ReadOnly Overlay As New OverlayState
    Public Shared ReadOnly Preferences As New PreferencesState
    Public Shared ReadOnly Bodies As New BodiesState, Trails As New Subsystem, Controllers As New ControllersState, TextRenderer As New Subsystem
    Public Shared ReadOnly MainForm As New MainFormState
    ' What the tour scripts switch: the timeline's speed, the menu, overlay and trail options, the view mode.
    Public Shared ReadOnly Timeline As New TimelineState, Menu As New ToggleState, OverlayOptions As New ToggleState, TrailOptions As New ToggleState, ViewControl As New ViewControlState
    Public Shared MaterialFactory As UniverseSandbox.MaterialManager
    Public Shared Gui As GuiManager
    Public Shared Tools As ToolManager
    Public Shared StatusGradient, MonoGradient As Gradient
    Public Shared LastErrorMessage As String = ""
    ' The start's messages (the content loader writes here).
    Public Shared ReadOnly Log As New Universe_Sandbox.Messages

    Public Shared Property Engine As TVEngine
        Get
            Return N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP
        End Get
        Set(ByVal value As TVEngine)
            N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = value
        End Set
    End Property
    Public Shared Property DeviceInfo As TVDeviceInfo
        Get
            Return N.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG
        End Get
        Set(ByVal value As TVDeviceInfo)
            N.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG = value
        End Set
    End Property
    Public Shared Property TextureFactory As TVTextureFactory
        Get
            Return N.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
        End Get
        Set(ByVal value As TVTextureFactory)
            N.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO = value
        End Set
    End Property
    Public Shared Property Scene As TVScene
        Get
            Return N.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA
        End Get
        Set(ByVal value As TVScene)
            N.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = value
        End Set
    End Property
    Public Shared Property Globals As TVGlobals
        Get
            Return N.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ
        End Get
        Set(ByVal value As TVGlobals)
            N.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ = value
        End Set
    End Property
    Public Shared Property MathLibrary As TVMathLibrary
        Get
            Return N.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG
        End Get
        Set(ByVal value As TVMathLibrary)
            N.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = value
        End Set
    End Property
    Public Shared Property Screen2D As TVScreen2DImmediate
        Get
            Return N.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH
        End Get
        Set(ByVal value As TVScreen2DImmediate)
            N.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH = value
        End Set
    End Property
    Public Shared Property Screen2DText As TVScreen2DText
        Get
            Return N.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN
        End Get
        Set(ByVal value As TVScreen2DText)
            N.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = value
        End Set
    End Property
    Public Shared Property Input As TVInputEngine
        Get
            Return N.TVIE
        End Get
        Set(ByVal value As TVInputEngine)
            N.TVIE = value
        End Set
    End Property
    Public Shared Property CameraFactory As TVCameraFactory
        Get
            Return N.CF
        End Get
        Set(ByVal value As TVCameraFactory)
            N.CF = value
        End Set
    End Property
    Public Shared Property LightEngine As TVLightEngine
        Get
            Return N.LE
        End Get
        Set(ByVal value As TVLightEngine)
            N.LE = value
        End Set
    End Property
    Public Shared Property Landscape As TVLandscape
        Get
            Return N.L1
        End Get
        Set(ByVal value As TVLandscape)
            N.L1 = value
        End Set
    End Property
    Public Shared Property Atmosphere As TVAtmosphere
        Get
            Return N.A
        End Get
        Set(ByVal value As TVAtmosphere)
            N.A = value
        End Set
    End Property

    Public Shared Sub Wait(ByVal seconds As Single)
        N.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(seconds)
    End Sub
    Public Shared Sub WaitSeconds(ByVal seconds As Single)
        Wait(seconds)
    End Sub

    Public Shared Function FormatBytes(ByVal bytes As Double) As String
        Dim units = {"B", "KB", "MB", "GB", "TB"}
        Dim i = 0
        Do While Math.Abs(bytes) >= 1024 AndAlso i < units.Length - 1
            bytes /= 1024
            i += 1
        Loop
        Return FormatNumber(bytes, If(i = 0, 0, 1)) & " " & units(i)
    End Function

    ' A part that is set up once; Initialize, Create, Load and Start mark it ready.
    Public Class Subsystem
        Public Ready As Boolean
        Public Sub Initialize()
            Ready = True
        End Sub
        Public Sub Create()
            Ready = True
        End Sub
        Public Sub Load()
            Ready = True
        End Sub
        Public Sub Start()
            Ready = True
        End Sub
        Public Sub SetCapacity(ByVal value As Integer)
            Capacity = value
        End Sub
        Public Capacity As Integer
    End Class

    ' The developer console: its lines go to the program's log; variables are kept by name.
    Public Class DevConsoleState
        Inherits Subsystem
        Public IsVisible As Boolean
        Public ReadOnly Variables As New Dictionary(Of String, Double)
        Public Sub WriteLine(ByVal text As String, ByVal fileOnly As Boolean)
            logger.Log(text, fileOnly)
        End Sub
        Public Sub LogError(ByVal text As String, ByVal ex As Exception)
            If ex Is Nothing Then logger.Log(text, False) Else logger.LogError(text, ex)
        End Sub
        Public Sub AddVariable(ByVal name As String, ByVal value As Double, ByVal unit As String, ByVal digits As Integer, ByVal readOnlyValue As Boolean, ByVal scale As Double)
            Variables(name) = value
        End Sub
        Public Sub AttachTabHandler()
        End Sub
    End Class

    Public Class TimingState
        Private ReadOnly clock As New Stopwatch
        Public LastMark As Double
        Public Sub Open(ByVal paused As Boolean)
            If Not paused Then clock.Start()
        End Sub
        Public Sub Mark()
            LastMark = clock.Elapsed.TotalSeconds
            logger.Log("Startup time: " & FormatNumber(LastMark, 2) & " s", False)
        End Sub
    End Class

    Public Class SettingsState
        Public Effects As EffectSettings
        Public PanelHeight, PanelOpacity, MaxTerrainLod, TerrainLod, AutosaveInterval As Integer
        Public ShowToolbar, ShowGrid, ShowLabels, ShowTrails, ShowOrbits, ShowStars, CapTerrainLod, ShowHelp, DebugMode, ShadersUnavailable, ReducedQuality As Boolean
        Public AppTitle As String = Application.ProductName
        Public Sub SetAutosaveInterval(ByVal frames As Integer)
            AutosaveInterval = frames
        End Sub
    End Class

    Public Class PhysicsState
        Inherits Subsystem
        Public ReadOnly Integrator As New IntegratorState
        Public TimeScale As Double
        Public Paused As Boolean
        Public Class IntegratorState
            Public Steps As Integer
        End Class
    End Class

    Public Class RendererState
        Inherits Subsystem
        Public ReadOnly Options As New RenderOptions
        Public Sub RenderScene(ByVal toBackBuffer As Boolean)
            If AppState.Scene IsNot Nothing Then AppState.Scene.RenderAll()
        End Sub
        Public Class RenderOptions
            Public Sub SetVSync(ByVal value As Boolean)
                If AppState.Engine IsNot Nothing Then AppState.Engine.SetVSync(value)
            End Sub
        End Class
    End Class

    Public Class CameraState
        Inherits Subsystem
        Public Enabled As Boolean
        Public Sub SetEnabled(ByVal value As Boolean)
            Enabled = value
        End Sub
    End Class

    Public Class DisplayState
        Public Fullscreen As Boolean
        Public Sub SetFullscreen(ByVal value As Boolean)
            Fullscreen = value
        End Sub
        Public Function GetWidth() As Integer
            Return N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.ClientSize.Width
        End Function
        Public Function GetHeight() As Integer
            Return N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.ClientSize.Height
        End Function
    End Class

    ' The graphics device as the device info reports it.
    Public Class HardwareState
        Public ReadOnly Graphics As New GraphicsState
        Public Class GraphicsState
            Public ShadersEnabled As Boolean = True
            Public Function IsLowEndDevice() As Boolean
                Return AppState.DeviceInfo IsNot Nothing AndAlso Not AppState.DeviceInfo.IsVertexShaderSupported()
            End Function
            Public Sub SetShadersEnabled(ByVal value As Boolean)
                ShadersEnabled = value
            End Sub
        End Class
    End Class

    Public Class CapabilitiesState
        Inherits Subsystem
        Public ReadOnly Results As New CapabilityResults
        Public Sub Detect()
            Dim d = AppState.DeviceInfo
            Results.NoVertexShader3 = d Is Nothing OrElse Not d.IsVertexShaderSupported()
            Results.NoPixelShader = d Is Nothing OrElse Not d.IsPixelShaderSupported()
        End Sub
        Public Class CapabilityResults
            Public NoVertexShader3, NoPixelShader As Boolean
        End Class
    End Class

    Public Class AudioState
        Inherits Subsystem
        Public Quality As QualityLevel
        Public Sub SetQuality(ByVal value As QualityLevel)
            Quality = value
        End Sub
        Public Sub LoadSounds()
            Ready = True
        End Sub
    End Class

    Public Class OverlayState
        Public Message, Footer As String
        Public Visible As Boolean = True
        Public Sub ShowMessage(ByVal text As String, ByVal seconds As Double, ByVal center As Boolean)
            Message = text
            logger.Log(text, False)
        End Sub
        Public Sub SetFooter(ByVal text As String)
            Footer = text
        End Sub
    End Class

    ' Stored preferences: none are stored yet, so each reads as 0.
    Public Class PreferencesState
        Public ReadOnly Values As New Dictionary(Of String, Double)
        Public Function GetSeconds(ByVal name As String) As Double
            Return GetNumber(name)
        End Function
        Public Function GetNumber(ByVal name As String) As Double
            Dim v As Double
            Values.TryGetValue(name, v)
            Return v
        End Function
    End Class

    ' The simulation object of the main module.
    Public Class BodiesState
        Public Sub Initialize()
            N.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        End Sub
    End Class

    ' The main module's input object, attached to the window.
    Public Class ControllersState
        Public Sub Attach(ByVal handle As IntPtr)
            N.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.InputManager
            N.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
            ' The mouse state the frame step reads is the update's own object; it is shared from the start, before a first update.
            N.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC = N.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE
        End Sub
    End Class

    ' The main window as Startup sees it.
    Public Class MainFormState
        Public ReadOnly InputHook As New InputHookState
        Public Property Text As String
            Get
                Return N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Text
            End Get
            Set(ByVal value As String)
                N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Text = value
            End Set
        End Property
        Public ReadOnly Property Handle As IntPtr
            Get
                Return N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Handle
            End Get
        End Property
        Public Sub ShowStartup()
            N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Show()
            N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Refresh()
        End Sub
        ' Wheel events from outside the window come in through the external wheel handler.
        Public Class InputHookState
            Public Sub Attach()
                N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.KBOMFLJJMEIJAHJDFOCDDOJCIJJFNDOCNDBM(True)
            End Sub
        End Class
    End Class

    Public Class ToggleState
        Public Visible As Boolean = True, Enabled As Boolean = True
    End Class
    Public Class TimelineState
        Public Speed As Double = 1
        Public Sub SetSpeed(ByVal value As Double)
            Speed = value
        End Sub
    End Class
    Public Class ViewControlState
        Public Mode As Integer
        Public Sub SetMode(ByVal value As Integer)
            Mode = value
        End Sub
    End Class
End Class

Public Class EffectSettings
    Public ShadersEnabled, PostProcessEnabled, Ready As Boolean
    Public Sub Initialize()
        Ready = True
    End Sub
End Class

Public Enum QualityLevel : Low : Medium : High : End Enum

Public NotInheritable Class SystemInfo
    Public Shared Function HasArgument(ByVal name As String) As Boolean
        Return Environment.GetCommandLineArgs().Skip(1).Any(Function(a) a.Equals(name, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Shared Function GetProcessorCount() As Integer
        Return Environment.ProcessorCount
    End Function
    ' The machine in one line: system, processors, memory of the runtime, screen.
    Public Shared Function Describe(ByVal withDrives As Boolean) As String
        Dim t = Environment.OSVersion.ToString() & ", " & Environment.ProcessorCount & " CPU, " & Environment.Version.ToString() & ", " & Screen.PrimaryScreen.Bounds.Size.ToString()
        If withDrives Then t &= ", " & String.Join(" ", IO.DriveInfo.GetDrives().Select(Function(d) d.Name))
        Return t
    End Function
    Public Shared Function IsSupportedProcessorCount(ByVal count As Integer) As Boolean
        Return count >= 1
    End Function
End Class

Public NotInheritable Class BuildInfo
    Public Shared Function GetVersionText() As String
        Return "v" & Application.ProductVersion
    End Function
End Class

Partial Public NotInheritable Class ColorHelper
    ' Engine colour from components 0..1.
    Public Shared Function Rgba(ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single) As Integer
        Return N.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(r, g, b, a)
    End Function
End Class

Public Class ColorValue
    Public R, G, B, A As Single
    Public Sub New(ByVal c As Color)
        R = c.R / 255.0F : G = c.G / 255.0F : B = c.B / 255.0F : A = c.A / 255.0F
    End Sub
End Class

' A colour ramp from a start to an end colour with stops between; the scale maps values onto it.
Public Class Gradient
    Public ReadOnly Stops As New SortedList(Of Single, ColorValue)
    Public Low, High, Strength As Single
    Public Sub SetColors(ByVal first As ColorValue, ByVal last As ColorValue)
        Stops(0) = first
        Stops(1) = last
    End Sub
    Public Sub AddStop(ByVal c As ColorValue, ByVal position As Single)
        Stops(position) = c
    End Sub
    Public Sub SetScale(ByVal lowValue As Single, ByVal highValue As Single, ByVal value As Single)
        Low = lowValue : High = highValue : Strength = value
    End Sub
End Class

' The interface of the main module, made when the start sets up the interface; the GUI draws through the program's
' Squid renderer. The first page the start opens is shown once the interface is built (Show), in the browser panel.
Partial Public Class GuiManager
    Public ReadOnly Skin As New AppState.Subsystem
    Private firstPage As String
    Public Sub Initialize()
        N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        Squid.GUI.Renderer = New Global.Gui.SquidRenderer
    End Sub
    Public Sub CreateControls()
    End Sub
    Public Sub Open(ByVal name As String)
        logger.Log("Open: " & name, True)
        firstPage = name
    End Sub
    ' The interface is shown (its frame update and draw run from now on) with the first page open, the tool bar's
    ' pointer tool chosen (again after the start's scene load) and the rope settings at the defaults the rope pop-up's
    ' reset gives.
    Public Sub Show()
        N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLAHABONAMPIFOHDOPNKLDIJBPLOKDFIEIMB = True
        If firstPage IsNot Nothing Then N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.OpenPage(firstPage, False)
        N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.SelectNormal()
        N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.AFDFEKBJJHJKGMJEJBBNJKPKOOPFHMEAJOBJ.APKNBLBPJEOHOMGMDHJPBGOCFJAPINMMHJOF()
    End Sub
End Class

Public Class ToolManager
End Class
