' The splash form is the program's startup and shutdown controller. On load, a named mutex decides
' whether this is the first instance. The first instance registers an IPC remoting server and
' builds the main window. A later instance forwards its first command-line argument to that
' server, then exits. After startup, the splash disposes the main window, waits up to about five
' seconds, then installs an update, opens the demo page, restarts or exits.
Imports System.Threading

Namespace UniverseSandbox
Partial Public Class Splash

    ''' <summary>
    ''' If any of these three flags is true, FormClosing lets the close through; each is set on a
    ''' different shutdown path.
    ''' </summary>
    Dim closing_splash As Boolean = False
    Dim closing_heyday As Boolean
    Dim closing_done As Boolean

    ''' <summary>
    ''' The server path and the client path share this field, so whichever ran last owns it.
    ''' </summary>
    Dim IpcChannel As Runtime.Remoting.Channels.Ipc.IpcChannel 'Inter Process Communication

    Public xxx As LoadingAnimation

    Sub New()
        InitializeComponent()


        closing_splash = False
    End Sub

    ''' <summary>
    ''' Cancels a close only when the game core is idle and not already exiting, and turns it into a
    ''' BACKGROUNDCLOSE request instead.
    ''' </summary>
    Private Sub Splash_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (closing_splash Or closing_heyday Or closing_done) Then Return

            ' Only closes the user did not start reach the check below; a shutdown or Task Manager
            ' close is never cancelled.
            If (e.CloseReason = CloseReason.UserClosing Or e.CloseReason = CloseReason.WindowsShutDown Or e.CloseReason = CloseReason.TaskManagerClosing) Then Return

            If Not gameCore Is Nothing And Not myini Is Nothing Then
                If Not gameCore.IsBusy() Then
                    If Not myini.EXITING Then
                        e.Cancel = True
                        myini.BACKGROUNDCLOSE = True
                    End If
                End If
            End If


        Catch ex As Exception
            End
        End Try

    End Sub


    ''' <summary>
    ''' The channel listens on IpcPort(), and authorizedGroup is set to the current Windows account
    ''' name.
    ''' </summary>
    Private Shared Function CreateIpcChannel() As Runtime.Remoting.Channels.Ipc.IpcChannel
        Dim props As New Collections.Hashtable()
        props("portName") = IpcPort()
        props("authorizedGroup") = Security.Principal.WindowsIdentity.GetCurrent().Name
        Return New Runtime.Remoting.Channels.Ipc.IpcChannel(props, Nothing, Nothing)
    End Function

    Private Sub StartDecimationServer()

        ' Any registration failure is swallowed, so startup goes on without the IPC server.
        Try
            IpcChannel = CreateIpcChannel()

            Runtime.Remoting.Channels.ChannelServices.RegisterChannel(IpcChannel, SecureIpc)

            Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType(GetType(RemoteMessageServer), IpcPort(), System.Runtime.Remoting.WellKnownObjectMode.Singleton)

        Catch ex As Exception

        End Try


    End Sub



    Private Sub SaySomethingAtPort()

        Try

            Dim ARGS() As String
            ARGS = Environment.GetCommandLineArgs()

            ' The upper bound counts arguments after the executable path: for "app.exe scene" it
            ' is 1, so ARGS(1) is "scene" and only that first argument is sent.
            If (ARGS.GetUpperBound(0) > 0) Then
                IpcChannel = New Runtime.Remoting.Channels.Ipc.IpcChannel()

                Runtime.Remoting.Channels.ChannelServices.RegisterChannel(IpcChannel, SecureIpc)

                ' GetObject only builds a proxy; the connection is first made by the SaySomething
                ' call below.
                Dim remoteObject As RemoteMessenger = CType(Activator.GetObject(GetType(RemoteMessenger), "ipc://" & IpcPort() & "/" & IpcPort()), RemoteMessenger)

                remoteObject.SaySomething(ARGS(1))

                Runtime.Remoting.Channels.ChannelServices.UnregisterChannel(IpcChannel)

            End If


        Catch ex As Exception

        End Try


    End Sub


    Private Sub Splash_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Visible = False

        WindowState = FormWindowState.Normal
        ShowInTaskbar = True

        ' The animation is created before the instance check, so ServiceProgressBar has an object
        ' on both paths.
        xxx = New LoadingAnimation(Me, 2.5, False)

        Try
            closing_heyday = False
            Dim firstTime As Boolean = False
            ' firstTime is set when this process is the first to hold the named mutex.
            Dim instancerunning As Mutex = InstanceMutex("Universe Sandbox Instance 1", firstTime)
            Try
                If firstTime Then
                    gameCore.SetUpdater(AutomaticUpdater1)
                    StartDecimationServer()
                    mainWindow = New MainWindow(Me)

                    If Not myini.FASTSTARTUP Then

                        ShowInTaskbar = True
                        closing_done = True
                    End If

                Else
                    SaySomethingAtPort()
                    Dialogs.ShowMessage("Universe Sandbox is already running.  Use the other process.")

                    ServiceProgressBar()


                    ' Setting this flag first lets the Close below pass FormClosing uncancelled.
                    closing_heyday = True
                    Me.Visible = False
                    Me.Close()
                    Windows.Forms.Application.Exit()

                    Return
                End If
            Finally
                If Not instancerunning Is Nothing Then instancerunning.Dispose()
            End Try
        Catch ex As Exception
            logger.LogError("GAME FAILED TO START - FINDING OUT WHY", ex)
            ' The error dialog is skipped while the game core reports busy.
            If Not gameCore.IsBusy() Then
                Dialogs.ShowStartupError()
                ShowInTaskbar = True ' task bar needs to be created since a real window is coming up
            End If
        End Try

        logger.Log("KILLING SPLASH", False)
        WindowState = FormWindowState.Minimized

        Me.Visible = False


        ServiceProgressBar()


        'KILL MESSAGE WINDOWS
        msgWindow.CloseAllMessageWNDs()
        fadeForm.CloseAllMessageWNDs()

        If Not mainWindow Is Nothing Then mainWindow.Dispose()
        ' From here on, FormClosing never cancels.
        closing_splash = True
        Dim sleeprate As Double = 0
        ' Polls every 0.25 s; the first pass logs nothing because sleeprate is 0, and the time
        ' limit ends the loop after 21 passes, once sleeprate reaches 5.25.
        Do
            SleepAndDoEvents(0.25)

            If (sleeprate > 0) Then

                logger.Log("SLEEPING..." & FormatNum(sleeprate, 0), False)

            End If

            sleeprate += 0.25

        Loop Until mainWindow Is Nothing OrElse Not mainWindow.Disposing OrElse sleeprate > 5
        logger.Log("CLEANUP COMPLETE.  BYE.", False)

        ' A pending update takes precedence over the demo page, a restart or a plain exit.
        If gameCore.UpdatePending Then
            AutomaticUpdater1.InstallNow()
        ElseIf gameCore.DemoExpired Or gameCore.IsBusy() And Not gameCore.UpdatePending Then
            Process.Start(Links.BaseUrl() & "demo/")
            Application.Exit()
        ElseIf myini.RESTART Then
            Application.Restart()
        Else
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Services the progress bar once more, then hides the splash.
    ''' </summary>
    Public Sub PLEASESTARTLOADING()
        ServiceProgressBar()
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Does nothing while the loading animation is unset.
    ''' </summary>
    Private Sub ServiceProgressBar()
        If Not xxx Is Nothing Then
            xxx.PROGRESS_BAR_SERVICES()
        End If
    End Sub

End Class
End Namespace
