Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports Z = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KGEKJNKOCBNLBIBFJAFBENEFLEKJHNJGGMJM

' Issue 3: the start's rules that run without the draw loop: the file a second copy hands over, the main
' window's close (which ends the draw loop), the splash's close and the launch count, on the globals the
' start makes (Splash.Start: global state, Form_Main, the updater wrapper).
<Collection("Program globals")>
Public Class StartTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Window As OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New LLCJNCBMJPABPBGKBGOBIIEDDGBFKOCOAKIM
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        G.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA(New wyDay.Controls.AutomaticUpdater)
        Window = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Window
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.LBJGHBFGGJAKCOGECHGKPCJOMEOOKPKIGIKL = True
        Window.Dispose()
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Nothing
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        IO.Directory.Delete(Folder, True)
    End Sub

    ' A saved simulation written by the program's own save.
    Private Function Saved(name As String) As String
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        Dim path = IO.Path.Combine(Folder, name)
        Z.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        Return path
    End Function

    ' Job: a second start hands its file to the running copy (its IPC end); on the main window's thread the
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

    ' Job: the user closes the main window; it stays open and the draw loop sees the close and ends.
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

    ' The splash's close rule while the game runs: a close the user starts passes; any other close (one the
    ' program did not start itself) is cancelled and becomes the background-close request, unless exiting.
    <Theory>
    <InlineData(CloseReason.UserClosing, False, False)>
    <InlineData(CloseReason.ApplicationExitCall, False, True)>
    <InlineData(CloseReason.ApplicationExitCall, True, False)>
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
End Class
