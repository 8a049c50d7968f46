' The names the startup form (Splash), AA_Initiate and RunStartupChecks use for the start, written from
' their calls; each stands for the program's own object where one exists (the updater wrapper, the log,
' the main window, the global state).
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The main window of the start: makes the log, the global state and Form_Main, starts the engine and runs
' the draw loop; the whole game runs inside the constructor. Dispose closes Form_Main.
Public Class MainWindow
    Private ReadOnly form As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL

    Public Sub New(ByVal splash As UniverseSandbox.Splash)
        ' Known to the splash from the start, so its clean-up after a failed start finds the window.
        splash.mainWindow = Me
        N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.FrameTimer
        N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        form = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
        N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = form
        form.OBEGJODEOEDABHGMMJNGDFOPNHIMAGHGHEOF()
        form.Show()
        form.IHDIIAKDCAIOMACLPHENOGECAODBOGHFBBOD()
        splash.PLEASESTARTLOADING()
        UniverseSandbox.Startup.Initialize()
        ' The log file opens with the system and graphics-device summary, so once the engine has its device info.
        N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.BCBIHIHODAGIOAJHLNCGJKIMHAFMIHHBMAIM()
        UniverseSandbox.Startup.CreateFrameObjects()
        N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.MEKHCGEDIHNCCIEPBDDEFJMNELAAAHGAHNJG()
        Universe_Sandbox.AA_Globals.AA_Initiate()
    End Sub

    Public Sub Dispose()
        If form IsNot Nothing Then form.Dispose()
    End Sub

    Public ReadOnly Property Disposing As Boolean
        Get
            Return form IsNot Nothing AndAlso form.Disposing
        End Get
    End Property

    ' True once the window is gone or a close of it was asked for (Form_Main turns a close into this request).
    Public Shared Function IsClosed() As Boolean
        Dim w = N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF
        Return w Is Nothing OrElse w.IsDisposed OrElse N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCCLGCFMDNBDMKKMIIAPPJFEJAPDJLNGIPCK
    End Function
End Class

' The updater and licence state the startup form reads, on the program's updater wrapper.
Public Class GameCoreState
    Public Sub SetUpdater(ByVal updater As wyDay.Controls.AutomaticUpdater)
        N.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA(updater)
    End Sub
    ' Busy while the updater closes the program to install.
    Public Function IsBusy() As Boolean
        Return N.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.AU IsNot Nothing AndAlso N.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.FMAJFDENFPNEDLGMDOMOLEOAMGDNKMCOMKJB
    End Function
    Public ReadOnly Property UpdatePending As Boolean
        Get
            Return N.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.BFMBMLFGKMBBDDFFFCMOBHMFHMABDOECFDDE
        End Get
    End Property
    Public ReadOnly Property DemoExpired As Boolean
        Get
            Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.LockManager.DMEGPAMCMANBHDNOFAPMJAEHBHJPCECAJECI()
        End Get
    End Property
End Class

' Start and exit flags: EXITING and BACKGROUNDCLOSE are the global state's shutdown and close-request flags.
Public Class StartFlags
    Public FASTSTARTUP, RESTART As Boolean
    Public Property EXITING As Boolean
        Get
            Return N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH IsNot Nothing AndAlso N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL
        End Get
        Set(ByVal value As Boolean)
            N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = value
        End Set
    End Property
    Public Property BACKGROUNDCLOSE As Boolean
        Get
            Return N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH IsNot Nothing AndAlso N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCCLGCFMDNBDMKKMIIAPPJFEJAPDJLNGIPCK
        End Get
        Set(ByVal value As Boolean)
            N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCCLGCFMDNBDMKKMIIAPPJFEJAPDJLNGIPCK = value
        End Set
    End Property
End Class

' The program's log, or standard error before the log exists.
Public NotInheritable Class logger
    Public Shared Sub Log(ByVal text As String, ByVal fileOnly As Boolean)
        If N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC Is Nothing Then Console.Error.WriteLine(text) Else N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text, fileOnly)
    End Sub
    Public Shared Sub LogError(ByVal text As String, ByVal ex As Exception)
        If N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC Is Nothing Then Console.Error.WriteLine(text & ": " & ex.ToString()) Else N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(text, ex)
    End Sub
End Class

' The open message windows (Dialogs) and fading windows, closed together when the splash goes.
Public NotInheritable Class msgWindow
    Friend Shared ReadOnly Open As New List(Of Form)
    Public Shared Sub CloseAllMessageWNDs()
        For Each f In Open.ToArray()
            f.Close()
        Next
        Open.Clear()
    End Sub
End Class

Public NotInheritable Class fadeForm
    Public Shared Sub CloseAllMessageWNDs()
        For Each f In Application.OpenForms.OfType(Of NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH)().ToArray()
            f.Close()
        Next
    End Sub
End Class

' The splash's loading picture: turns the form's animated image while the start is busy.
Public Class LoadingAnimation
    Private ReadOnly owner As Form
    Private ReadOnly interval As Double
    Private last As Date = Now

    Public Sub New(ByVal form As Form, ByVal seconds As Double, ByVal start As Boolean)
        owner = form
        interval = seconds
    End Sub
    Public Sub PROGRESS_BAR_SERVICES()
        If (Now - last).TotalSeconds < interval / 25 Then Return
        last = Now
        For Each p In owner.Controls.OfType(Of PictureBox)()
            If p.Image IsNot Nothing AndAlso ImageAnimator.CanAnimate(p.Image) Then ImageAnimator.UpdateFrames(p.Image)
            p.Invalidate()
        Next
        Application.DoEvents()
    End Sub
End Class

' What a second copy sends to the first over IPC: the file named on its command line.
Public Class RemoteMessenger
    Inherits MarshalByRefObject
    Public Overridable Sub SaySomething(ByVal text As String)
    End Sub
End Class

' The first copy's IPC end: opens the file a second copy handed over, on the main window's thread.
Public Class RemoteMessageServer
    Inherits RemoteMessenger
    Public Overrides Sub SaySomething(ByVal text As String)
        logger.Log("IPC: " & text, False)
        Dim w = N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF
        If w IsNot Nothing AndAlso w.IsHandleCreated Then w.BeginInvoke(New Action(Of String)(AddressOf Universe_Sandbox.AA_Globals.OpenFromCommandLine), text)
    End Sub
End Class

Namespace UniverseSandbox
' The start's objects as the startup form names them.
Public Module StartHelpers
    Public ReadOnly gameCore As New GameCoreState
    Public ReadOnly myini As New StartFlags

    Public Sub SleepAndDoEvents(ByVal seconds As Double)
        N.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(seconds)
    End Sub
    Public Function FormatNum(ByVal value As Double, ByVal decimals As Integer) As String
        Return N.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(value, decimals)
    End Function
End Module
End Namespace

' Web addresses; the product site address is not known, so none is opened.
Public NotInheritable Class Links
    Public Shared Function BaseUrl() As String
        Return ""
    End Function
    Public Shared Sub OpenUrl(ByVal url As String)
        If Not url.StartsWith("http") Then Return
        Try
            Process.Start(url)
        Catch ex As Exception
            logger.LogError(url, ex)
        End Try
    End Sub
End Class

' Message windows of the start. A message closes itself after a while, so an unattended start still ends.
Public NotInheritable Class Dialogs
    Public Enum DialogIcon : None : Information : Question : Warning : [Error] : End Enum

    Public Shared Sub ShowMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal detail As String = "")
        Dim d As New MessageDialog()
        d.SetTitle(title)
        d.AddButton("OK", "OK", True)
        d.Show(If(detail = "", text, text & vbCrLf & detail))
    End Sub

    ' A message with a detail line (such as a key); the last three values only shape the window, which is always modal here.
    Public Shared Sub ShowMessage(ByVal text As String, ByVal title As String, ByVal detail As String, ByVal modal As Boolean, ByVal link As String, ByVal canCopy As Boolean)
        ShowMessage(text, title, detail)
    End Sub

    Public Shared Sub ShowStartupError()
        ShowMessage("The program could not start. The log file holds the details.", "Start")
    End Sub

    Public Class MessageDialog
        Private ReadOnly form As New Form With {.FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, .TopMost = True, .ClientSize = New Size(360, 140)}
        Private ReadOnly buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Private result As String = ""
        Private icon As DialogIcon

        Public Sub AddButton(ByVal text As String, ByVal value As String, ByVal isDefault As Boolean)
            Dim b As New Button With {.Text = text}
            AddHandler b.Click, Sub()
                                    result = value
                                    form.Close()
                                End Sub
            buttons.Controls.Add(b)
            If isDefault Then form.AcceptButton = b
        End Sub
        Public Sub SetTitle(ByVal title As String)
            form.Text = title
        End Sub
        Public Sub SetIcon(ByVal value As DialogIcon)
            icon = value
        End Sub
        Public Sub Show(ByVal text As String)
            logger.Log(icon.ToString() & ": " & text, False)
            form.Controls.Add(New Label With {.Text = text, .Dock = DockStyle.Fill, .Padding = New Padding(12)})
            form.Controls.Add(buttons)
            Dim t As New Timer With {.Interval = 15000}
            AddHandler t.Tick, Sub() form.Close()
            t.Start()
            msgWindow.Open.Add(form)
            form.ShowDialog()
            t.Dispose()
            msgWindow.Open.Remove(form)
        End Sub
        Public Function GetResult() As String
            Return result
        End Function
    End Class
End Class

Namespace UniverseSandbox
Partial Public Class Splash
    ' The main window the splash made; the game runs while it is being made.
    Friend mainWindow As Global.MainWindow
    Private loadStarted As Boolean
    Private Shared instanceLock As IO.FileStream

    ' The single-instance mutex. Mono's named mutexes reach no other process, so there a lock on a file named
    ' after the mutex, held for the life of the process, tells whether this is the first copy.
    Private Shared Function InstanceMutex(ByVal name As String, ByRef firstTime As Boolean) As Threading.Mutex
        Dim m As New Threading.Mutex(True, name, firstTime)
        If Type.GetType("Mono.Runtime") Is Nothing Then Return m
        Try
            instanceLock = New IO.FileStream(IO.Path.Combine(IO.Path.GetTempPath(), name & ".lock"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            instanceLock.Lock(0, 1)
            firstTime = True
        Catch ex As IO.IOException
            firstTime = False
        End Try
        Return m
    End Function

    ' Mono's IPC channel (a Unix socket) cannot be registered as secure; Windows registers it secure.
    Private Shared ReadOnly SecureIpc As Boolean = Type.GetType("Mono.Runtime") Is Nothing

    ' The IPC port and object name: the program's folder made into one name, so copies from one folder meet.
    Private Shared Function IpcPort() As String
        Return "us-" & Application.StartupPath.GetHashCode().ToString("x8")
    End Function

    ' Load runs once. (Mono raises it again when Load sets ShowInTaskbar, which makes the window anew.)
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If loadStarted Then Return
        loadStarted = True
        MyBase.OnLoad(e)
    End Sub
End Class
End Namespace
