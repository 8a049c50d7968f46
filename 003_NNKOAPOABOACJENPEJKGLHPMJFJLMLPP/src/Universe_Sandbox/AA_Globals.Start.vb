' The parts of AA_Initiate's start and draw loop, written from its calls; they
' run the program's own per-frame step, log and main window.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Namespace Universe_Sandbox
Partial Public Module AA_Globals
    Public Sub PrepareSystemSetup()
        Environment.CurrentDirectory = Application.StartupPath
    End Sub

    ' Reads the stored start settings (slot 0 is the only one) and the debug switch of the command line.
    Public Sub LoadSettings(ByVal slot As Integer)
        S.Load()
        G.Options.DebugMode = Environment.GetCommandLineArgs().Skip(1).Any(Function(a) a.Equals("-debug", StringComparison.OrdinalIgnoreCase))
    End Sub

    Public Sub AttachDebugger()
        If Not Debugger.IsAttached Then Debugger.Launch()
    End Sub

    ' A stored restart action is a file to open again.
    Public Sub RunRestartAction(ByVal action As String)
        OpenFromCommandLine(action)
    End Sub

    ' Opens a file named on the command line or handed over by a second copy, as a drop on the open zone does.
    Public Sub OpenFromCommandLine(ByVal file As String)
        Messages.AddMessage("Open: " & file, False)
        If IO.File.Exists(file) Then App.OpenFile(file, False, False)
    End Sub

    ' Only the engine's picture is shown again while a dialog is up.
    Public Sub DrawEmissive()
        If N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP Is Nothing Then Return
        N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.Clear(False)
        N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.RenderToScreen()
    End Sub

    ' The program's per-frame step (input, simulation, camera, interface), then its renderer's frame draw.
    Public Sub MainDrawing()
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        N.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.AMMNBEDKLIOIPEGHKFEJIPMKNEIFHDIGEKFG()
    End Sub

    Public Sub StopEngines()
        If N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP IsNot Nothing Then N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.ReleaseAll()
    End Sub

    Public Sub SaveState()
        S.Save()
    End Sub

    Public Sub WaitSeconds(ByVal seconds As Single)
        N.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(seconds)
    End Sub

    Public Sub DoEventsDebug()
        Application.DoEvents()
    End Sub
End Module

' Start and quit state of the program.
Public NotInheritable Class G
    Public Shared MyCulture As String = ""
    Public Shared ReadOnly AppName As String = Application.ProductName
    Public Shared StartupDone, SystemReady, PerfInfo, QuitButtonHit, QuitConfirmed, HasExited As Boolean
    Public Shared ReadOnly Options As New StartOptions

    ' True while a modal dialog (such as a file dialog) has the focus.
    Public Shared Function HandleDialogBoxFilesystemOperations() As Boolean
        Return Form.ActiveForm IsNot Nothing AndAlso Form.ActiveForm.Modal
    End Function

    Public Class StartOptions
        Public DebugMode As Boolean
    End Class
End Class

' Settings kept from one run to the next (restart action, crash recovery file), in a key=value file.
Public NotInheritable Class S
    Public Shared ReadOnly RestartAction As New StoredValue(Of String)("RestartAction", "")
    Public Shared ReadOnly RestartPending As New StoredValue(Of Boolean)("RestartPending", False)
    Public Shared ReadOnly CrashRecoveryFile As New StoredValue(Of String)("CrashRecoveryFile", "")
    Friend Shared ReadOnly Values As New Dictionary(Of String, String)

    Public Shared ReadOnly Property FilePath As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName, "start.ini")
        End Get
    End Property

    Public Shared Sub Load()
        Values.Clear()
        If Not IO.File.Exists(FilePath) Then Return
        For Each line In IO.File.ReadAllLines(FilePath)
            Dim i = line.IndexOf("="c)
            If i > 0 Then Values(line.Substring(0, i)) = line.Substring(i + 1)
        Next
    End Sub

    Public Shared Sub Save()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath))
        IO.File.WriteAllLines(FilePath, Values.Select(Function(kv) kv.Key & "=" & kv.Value))
    End Sub

    Public Class StoredValue(Of T)
        Private ReadOnly key As String
        Private ReadOnly fallback As T
        Public Sub New(ByVal name As String, ByVal defaultValue As T)
            key = name
            fallback = defaultValue
        End Sub
        Public Function GetValue() As T
            Dim v As String = Nothing
            If Values.TryGetValue(key, v) Then Return CType(Convert.ChangeType(v, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
            Return fallback
        End Function
        Public Sub SetValue(ByVal value As T)
            Values(key) = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            Save()
        End Sub
    End Class
End Class

' The program's main objects as the loop sees them.
Public NotInheritable Class App
    Public Shared ReadOnly FrameTimer As New FrameLimiter

    Public Shared ReadOnly Property MainForm As Form
        Get
            Return N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF
        End Get
    End Property

    ' Opens a saved simulation through the main window's open zone.
    Public Shared Sub OpenFile(ByVal file As String, ByVal asCopy As Boolean, ByVal quiet As Boolean)
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI({file})
    End Sub

    ' Input is read by the per-frame step; here only the main window's wheel total is taken.
    Public Shared Sub ProcessInput()
        If N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF IsNot Nothing Then Input.WheelDelta += N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.HHEEDBNCAEDGDNFABJKNKFCNIHPBLKMFCLJH()
    End Sub
End Class

Public NotInheritable Class TimerTypes
    Public Enum Mode : Unlimited : Limited : End Enum
End Class

' Holds each frame to at least 1/60 s when limited.
Public Class FrameLimiter
    Private ReadOnly clock As Stopwatch = Stopwatch.StartNew()
    Private current As TimerTypes.Mode
    Public Sub SetMode(ByVal value As TimerTypes.Mode)
        current = value
    End Sub
    Public Sub Wait()
        If current = TimerTypes.Mode.Limited Then
            Dim left = 1000.0 / 60 - clock.Elapsed.TotalMilliseconds
            If left > 1 Then Threading.Thread.Sleep(CInt(left))
        End If
        clock.Restart()
    End Sub
End Class

Public NotInheritable Class Input
    Public Shared WheelDelta As Integer
    Public Shared Sub Poll()
        Application.DoEvents()
    End Sub
End Class

' Named time spans of the start, written to the program's log.
Public NotInheritable Class Perf
    Private Shared ReadOnly started As New Dictionary(Of String, Stopwatch)
    Public Shared Frames As Integer

    Public Shared Sub Begin(ByVal name As String)
        started(name) = Stopwatch.StartNew()
    End Sub
    Public Shared Sub Finish(ByVal name As String)
        If started.ContainsKey(name) Then started(name).Stop()
    End Sub
    Public Shared Function Elapsed(ByVal name As String) As Double
        Return If(started.ContainsKey(name), started(name).Elapsed.TotalSeconds, 0)
    End Function
    ' Counts the frames since the last Reset, on the program's frame clock too (its tick advances the
    ' frame count and the running time; simulation time only while not paused).
    Public Shared Sub Update(ByVal time As Double)
        Frames += 1
        If N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG IsNot Nothing Then N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(False)
    End Sub
    Public Shared Sub Reset()
        Frames = 0
        If N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG IsNot Nothing Then N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.JCGNFPGFIEFGDDBBMIAJGKBDHNILLLAPGLKH()
    End Sub
End Class

Public NotInheritable Class GameTime
    Private Shared ReadOnly clock As Stopwatch = Stopwatch.StartNew()
    Public Shared Function Current() As Double
        Return clock.Elapsed.TotalSeconds
    End Function
    Public Class FrameCounter
        Public Frames As Integer
        Public Sub Update(ByVal time As Double)
            Frames += 1
        End Sub
    End Class
    Public Shared ReadOnly Perf As New FrameCounter
End Class

' The start's messages, into the program's log.
Public NotInheritable Class Messages
    Public Shared Sub AddMessage(ByVal text As String, ByVal fileOnly As Boolean)
        logger.Log(text, fileOnly)
    End Sub
    Public Shared Sub AddMessage(ByVal text As String, ByVal value As Double, ByVal decimals As Integer, ByVal digits As Integer)
        logger.Log(text & " " & N.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(value, decimals), False)
    End Sub
    Public Shared Sub LogException(ByVal text As String, ByVal ex As Exception)
        logger.LogError(text, ex)
    End Sub
    Public Shared Sub Update()
    End Sub
    Public Shared Sub Flush()
    End Sub
    ' Messages are written at once: none is pending.
    Public Shared Sub ProcessPending()
    End Sub
    Public Shared Sub Close()
    End Sub
End Class

' The program's subsystems as the start calls them.
Public NotInheritable Class CoreObj
    Public Shared Sub PrepareSystemSetup()
        ' Mono has no System.Deployment: the check then fails to load, as its own Catch would swallow.
        Try
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.CheckInstallLocation()
        Catch ex As TypeLoadException
        End Try
        ' This start counts as one launch in the stored settings (the launch checks read the count).
        Global.Core.Stats.LaunchCount.SetValue(Global.Core.Stats.LaunchCount.GetValue() + 1)
    End Sub
    Public Shared Sub DoSlowStartStuff()
    End Sub
    ' The main module's launch checks, which end by giving the main window the focus.
    Public Shared Sub FinishStartup()
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.RunStartupChecks()
    End Sub
    Public Shared Sub Shutdown()
        logger.Log("Shutdown.", False)
        UniverseSandbox.SimulationModule.UnloadScene()
    End Sub
End Class

Public NotInheritable Class Addons
    Public Shared Sub Start()
    End Sub
End Class

Public NotInheritable Class Audio
    Public Shared Sub StopAll()
    End Sub
End Class
End Namespace
