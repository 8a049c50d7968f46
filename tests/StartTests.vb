Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports Z = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ZipHelpers

' The start's rules that run without the draw loop: the file a second copy hands over, the main
' window's close (which ends the draw loop), the splash's close and the launch count, on the globals the
' start makes (Splash.Start: global state, Form_Main, the updater wrapper).
<Collection("Program globals")>
Public Class StartTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Window As OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        StartGlobals()
        G.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA(New wyDay.Controls.AutomaticUpdater)
        Window = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Window
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = True
        Window.Dispose()
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Nothing
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Squid.GUI.Renderer = Nothing
        IO.Directory.Delete(Folder, True)
    End Sub

    ' A saved simulation written by the program's own save.
    Private Function Saved(name As String) As String
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        Dim path = IO.Path.Combine(Folder, name)
        Z.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        Return path
    End Function

    ' A second start hands its file to the running copy (its IPC end); on the main window's thread the
    ' file becomes the load request that the frame step carries out.
    <Fact> Public Sub HandedOverFileBecomesTheLoadRequest()
        Dim path = Saved("handed.ubox")
        ' The hand-over runs on the main window's thread, so the window has its handle as at the start.
        Dim unused = Window.Handle
        Call New RemoteMessageServer().SaySomething(path)
        Application.DoEvents()
        Assert.Equal(path, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF)
        Assert.True(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ)
    End Sub

    ' A file named on the command line that does not exist is not opened. (A damaged archive is refused
    ' with the program's own message window, which waits for the user.)
    <Fact> Public Sub MissingFileIsNotOpened()
        Universe_Sandbox.AA_Globals.OpenFromCommandLine(IO.Path.Combine(Folder, "gone.ubox"))
        Assert.False(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ)
        Assert.Null(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF)
    End Sub

    ' The user closes the main window; it stays open and the draw loop sees the close and ends.
    <Fact> Public Sub UserCloseEndsTheDrawLoop()
        Window.Show()
        Assert.False(MainWindow.IsClosed())
        Window.Close()
        Application.DoEvents()
        Assert.False(Window.IsDisposed)
        Assert.True(MainWindow.IsClosed())
    End Sub

    ' The main window's close rule: a close by the user or the program becomes a close request unless the
    ' program is already exiting; a system shutdown closes at once and marks the program as exiting.
    <Theory>
    <InlineData(CloseReason.UserClosing, False, True, False)>
    <InlineData(CloseReason.ApplicationExitCall, False, True, False)>
    <InlineData(CloseReason.UserClosing, True, False, True)>
    <InlineData(CloseReason.WindowsShutDown, False, False, True)>
    <InlineData(CloseReason.TaskManagerClosing, False, False, True)>
    Public Sub MainWindowCloseRule(reason As CloseReason, exiting As Boolean, cancelled As Boolean, exitingAfter As Boolean)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = exiting
        Dim e As New FormClosingEventArgs(reason, False)
        GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Window, {e})
        Assert.Equal(cancelled, e.Cancel)
        Assert.Equal(cancelled, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCCLGCFMDNBDMKKMIIAPPJFEJAPDJLNGIPCK)
        Assert.Equal(exitingAfter, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL)
    End Sub

    ' The splash's close rule while the game runs: a close the user starts passes, and so does a system shutdown;
    ' any other close (one the program did not start itself) is cancelled and becomes the background-close
    ' request, unless exiting.
    <Theory>
    <InlineData(CloseReason.UserClosing, False, False)>
    <InlineData(CloseReason.ApplicationExitCall, False, True)>
    <InlineData(CloseReason.ApplicationExitCall, True, False)>
    <InlineData(CloseReason.WindowsShutDown, False, False)>
    Public Sub SplashCloseRule(reason As CloseReason, exiting As Boolean, cancelled As Boolean)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = exiting
        Using splash As New UniverseSandbox.Splash
            Dim e As New FormClosingEventArgs(reason, False)
            GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(splash, {e})
            Assert.Equal(cancelled, e.Cancel)
            Assert.Equal(cancelled, UniverseSandbox.StartHelpers.myini.BACKGROUNDCLOSE)
        End Using
    End Sub

    ' Each start counts one launch in the stored settings (the launch checks' first-launches notice reads it);
    ' the count is kept for the next start.
    <Theory>
    <InlineData(Nothing, 1)>
    <InlineData("9", 10)>
    Public Sub EachStartCountsOneLaunch(stored As String, expected As Integer)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        If stored IsNot Nothing Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Universe_Sandbox.S.FilePath))
            IO.File.WriteAllText(Universe_Sandbox.S.FilePath, "LaunchCount=" & stored)
        End If
        Universe_Sandbox.S.Load()
        Universe_Sandbox.CoreObj.PrepareSystemSetup()
        Universe_Sandbox.S.Load()
        Assert.StartsWith(Folder, Universe_Sandbox.S.FilePath)
        Assert.Equal(expected, Core.Stats.LaunchCount.GetValue())
    End Sub
    ' The interface as the start builds and shows it (Startup.Initialize's GUI set-up and first page,
    ' CreateFrameObjects' manager), with the screen, camera controller and input the frame step reads
    ' (ToolBarAndHintsTests starts from it too).
    Friend Shared Function ShownInterface(Optional show As Boolean = True) As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD = New KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
        ' The view camera (with its perspective) and the simulation, which the find window's frame step reads.
        UniverseSandbox.Startup.SetUpCamera()
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        AppState.Controllers.Attach(IntPtr.Zero)
        AppState.TextureFactory = New MTV3D65.TVTextureFactory
        ' The renderer, which the start makes with the interface (the interface's frame step hands it the active slot).
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New FrameRenderer
        Dim gui As New GuiManager
        gui.Initialize()
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.Initialize()
        gui.Open("first")
        If show Then gui.Show()
        ' The frame clock's first tick: the browser view paints nothing before frame 1.
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        Return G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
    End Function

    ' The shown interface's first frame paints the browser view's first frame, which marks the
    ' interface ready; only then does the load step carry out a queued file (it leaves the request
    ' pending before).
    <Fact> Public Sub FirstInterfaceFrameLetsTheQueuedFileLoad()
        ' A fresh marker, as a fresh start makes it (it marks the start ready once per instance).
        G.JNOOBGMEOPJDFFMMJAKMOCPEMCKEGBNBAIPC = New IHJDHMFPJEEGADNNMJEKCIJLJDHOEJGAEAFB
        Dim ui = ShownInterface()
        Dim flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        flags.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ = True
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ(False)
        Assert.True(flags.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ)
        Assert.False(flags.AOOIMFKEODNICAFAFEAJJNIOJDOFNIPKPHJD)
        ui.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.True(flags.AOOIMFKEODNICAFAFEAJJNIOJDOFNIPKPHJD)
    End Sub

    ' Until the interface is shown, the frame step leaves the GUI alone: no page is painted and the
    ' start is not marked ready.
    <Fact> Public Sub InterfaceNotShownIsNotUpdated()
        Dim ui = ShownInterface(False)
        ui.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.False(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AOOIMFKEODNICAFAFEAJJNIOJDOFNIPKPHJD)
        Assert.Null(ui.UIClsInstance.HotControl)
    End Sub

    ' A press of the mouse, as the input step read it, goes through the frame step's feed to the GUI:
    ' the control under the pointer (the tool bar's first button in the top-left corner) takes the press and the focus.
    <Fact> Public Sub MousePressReachesTheGui()
        Dim ui = ShownInterface()
        Dim desk = ui.UIClsInstance
        Dim read As New JDPPLEBMOKDHBAJLGMOLKMMFKKGKAAKMMAIK With {.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(5, 5, 0), .AOFDPOENMKHDAAECCDHPNCFLEIHGKJMHNFFH = True}
        GetType(InputManager).GetField("AKDPLNFIEAKFCBEAMHHJCLLHPFEGMMAHHBLL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK, read)
        ' The input step's first frame only sets its baseline (pointer at the corner, no button); the press comes next.
        ui.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Dim button = Assert.IsType(Of GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK)(desk.HotControl)
        Dim pressed = False
        AddHandler button.OnMouseDown, Sub(c As Squid.Control) pressed = True
        ui.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.True(pressed)
        Assert.Same(button, desk.FocusedControl)
    End Sub
    ' The program's exit (ExitProgram, once per run) unloads the scene: the simulation's bodies are cleared,
    ' the meshes and lights the engine made are destroyed and the engine is let go.
    <Fact> Public Sub ExitUnloadsTheScene()
        Dim saved As Object() = {G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE, G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA, G.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP, G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI, G.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND}
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = New MTV3D65.TVScene
        G.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = New MTV3D65.TVEngine
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI = Nothing
        AppState.TextureFactory = New MTV3D65.TVTextureFactory
        AppState.MaterialFactory = New UniverseSandbox.MaterialManager
        AppState.Settings.Effects = New EffectSettings
        Try
            G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.NJNJJNCNGEBCBBAGHPKIJIIAPPAEPEGMBKPA("Sun")
            Dim mesh = G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder()
            Dim lights = G.DEDNAEJCENJPFPFAOBFFPDJJIFEPLLGIMMAL
            lights.EnableLight(lights.CreatePointLight(New MTV3D65.TV_3DVECTOR(0, 0, 0), 1, 1, 1, 10), True)
            Universe_Sandbox.AA_Globals.ExitProgram()
            Assert.Equal(0, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
            Assert.False(mesh.IsEnabled())
            Assert.Equal(0, lights.GetActiveCount())
            Assert.Null(G.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP)
        Finally
            G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = saved(0) : G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = saved(1) : G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = saved(2)
            G.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = saved(3) : G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI = saved(4) : G.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND = saved(5)
        End Try
    End Sub
End Class
