Imports System.Threading
Imports System.ComponentModel
Imports MTV3D65
Namespace UniverseSandbox
Public Class SplashManager
    
#Region "Splash"
    Private splashThread As Thread
    Private splashLocation As Point
    Private splashSize As System.Drawing.Size
    Private splashDone As Boolean
    Private showSuccess As Boolean
    Private showFailure As Boolean
    Private ownerForm As Form
    Private splashCreated As Boolean
    Private splashForm As SplashForm
    Private splashShown As Boolean
    Private fadeDuration As Single
    Private splashHandle As IntPtr
    Public Sub FinishSplash()
        splashDone = True
        If Not splashForm Is Nothing Then
            splashForm.SetActive(False)
        End If
    End Sub
    Private Sub FinishAfterDelay()
        Dim elapsed As Double = 0
        ' Waits about one second in 0.05 s steps while pumping messages, so the success or failure
        ' mark is drawn before splashDone ends the draw loop.
        Do
            Globals.Wait(0.05F)
            elapsed += 0.05
            If elapsed > 1 Then
                Exit Do
            End If
            Application.DoEvents()
        Loop
        splashDone = True
        ' Any exception from activating the viewport is swallowed here.
        Try
            If Not Globals.MainWindow Is Nothing Then
                Globals.MainWindow.Viewport.Activate()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public ReadOnly Property Handle() As IntPtr
        Get
            Return splashHandle
        End Get
    End Property
    Public Sub Show()
        showSuccess = True
        FinishAfterDelay()
        ' The owner is hidden only after the delay, so the success mark is visible first.
        ownerForm.Hide()
    End Sub
    Public Sub ShowFail()
        showFailure = True
        FinishAfterDelay()
        ' On failure the owner stays visible at full opacity instead of being hidden.
        ownerForm.Opacity = 1
        ownerForm.Refresh()
    End Sub
    Public ReadOnly Property IsSplashForeground() As Boolean
        Get
            Dim foreground As IntPtr = NativeMethods.GetForegroundWindow()
            If foreground = splashHandle Then
                Return True
            End If
            Return False
        End Get
    End Property
    Public Sub DrawSplash()
        If Not Config.Values.GetFlag(116) Then Return
        Dim progress As Single = 0
        Dim duration = fadeDuration
        Dim delay As Single = 0.5
        ' The delay is clamped to the duration, so a duration of 0 also removes the delay and the
        ' splash appears fully opaque at once.
        If delay > duration Then delay = duration
        splashForm = New SplashForm()
        ' Centres the splash over the owner. An owner at X 100 and 800 wide with a splash 400 wide
        ' gives X = 100 + 400 - 200 = 300.
        splashForm.Location = New Point(ownerForm.Location.X + CInt(ownerForm.Width / 2 - splashForm.Width / 2), ownerForm.Location.Y + CInt(ownerForm.Height / 2 - splashForm.Height / 2))
        splashHandle = splashForm.Handle()
        splashForm.TopLevel = True
        If duration = 0 Then
            splashForm.Opacity = 1
        Else
            splashForm.Opacity = 0
        End If
        splashForm.Show()
        Dim started = Now
        ' Runs until FinishSplash or FinishAfterDelay sets splashDone. DoEvents keeps the splash
        ' painting and responsive while this runs on the calling thread.
        Do
            If splashDone Then Exit Do
            If progress < 1 Then
                Dim elapsed = Now.Subtract(started)
                If elapsed.TotalSeconds > delay Then
                    ' Opacity stays 0 for the first delay seconds, then rises linearly over
                    ' duration. With duration 2, at 1.5 s elapsed progress is (1.5 - 0.5) / 2 =
                    ' 0.5.
                    progress = (elapsed.TotalSeconds - delay) / duration
                    If progress > 1 Then progress = 1
                    splashForm.Opacity = progress
                End If
            End If
            If showSuccess Then
                splashForm.GetStatusIcon().Image = My.Resources.GreenCheck
                splashForm.Refresh()
            End If
            If showFailure Then
                splashForm.GetStatusIcon().Image = My.Resources.RedX
                splashForm.Refresh()
            End If
            Globals.Wait(0.05)
            Application.DoEvents()
        Loop
    End Sub
#End Region

End Class
Public Class BackgroundRequest
    Dim worker As BackgroundWorker
    Sub New()
        Startup.Current.EnsureInitialized()

        Me.worker = New BackgroundWorker()

        Me.worker.WorkerReportsProgress = True
        Me.worker.WorkerSupportsCancellation = True


        AddHandler Me.worker.DoWork, AddressOf Worker_DoWork
        AddHandler Me.worker.ProgressChanged, AddressOf Worker_ProgressChanged
        AddHandler Me.worker.RunWorkerCompleted, AddressOf Worker_RunWorkerCompleted

    End Sub
    Public Sub Start()
        ' Calls made while a request is still running are ignored.
        If (Not Me.worker.IsBusy) Then
            Me.worker.RunWorkerAsync()
        End If
    End Sub
    Public Sub Cancel()
        If (Me.worker.WorkerSupportsCancellation) Then
            Me.worker.CancelAsync()
        End If
    End Sub
    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        Dim tranamount As String = Config.Values.GetText(4200)

        Dim result As Integer = WebHelper.Send(tranamount, Config.Values.GetText(4252), Globals.AppInfo.Current.GetVersion(), True, "", False)
        If result <> WebHelper.SendResult.Failed Then

        End If
    End Sub
    ''' <summary>
    ''' Cancelled or failed runs end here. An exception thrown in DoWork arrives in e.Error and is
    ''' not rethrown.
    ''' </summary>
    Private Sub Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If (e.Cancelled = True) Then
            Return
        ElseIf (Not e.Error Is Nothing) Then
            Return
        End If

        
    End Sub
    Private Sub Worker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)

    End Sub
End Class
Public Structure HslColor
    Public Hue As Single
    Public Saturation As Single
    Public Lightness As Single

    ''' <summary>
    ''' Values are stored as given, without clamping.
    ''' </summary>
    Public Sub New(ByVal rr As Single, ByVal ggg As Single, ByVal bbb As Single)
        Startup.Current.EnsureInitialized()
        Me.Hue = rr
        Me.Saturation = ggg
        Me.Lightness = bbb
    End Sub
    Public Sub New(ByVal argb As Integer)
        Startup.Current.EnsureInitialized()
        Dim color As HslColor = ColorHelper.ToHsl(argb)
        Me.Hue = color.Hue
        Me.Saturation = color.Saturation
        Me.Lightness = color.Lightness
    End Sub
    Public Sub New(ByVal clr As System.Drawing.Color)
        Startup.Current.EnsureInitialized()
        Dim color As HslColor = ColorHelper.ToHsl(clr.ToArgb())
        Me.Hue = color.Hue
        Me.Saturation = color.Saturation
        Me.Lightness = color.Lightness
    End Sub
    Public Sub New(ByVal clr As TV_COLOR)
        Startup.Current.EnsureInitialized()

        Dim color As HslColor = ColorHelper.ToHsl(clr)

        Me.Hue = color.Hue
        Me.Saturation = color.Saturation
        Me.Lightness = color.Lightness
    End Sub
    Public Function AdjustLightness(ByVal percentChange As Single) As HslColor
        Dim nc = Me

        ' Adds the change as an absolute amount on the 0–1 scale and clamps it. 0.9 + 0.2 gives
        ' 1.0. A copy is returned and this value is unchanged.
        nc.Lightness += percentChange
        If (nc.Lightness > 1.0F) Then
            nc.Lightness = 1.0F
        End If
        If (nc.Lightness < 0.0F) Then
            nc.Lightness = 0.0F
        End If

        Return nc
    End Function
    Public Function ToArgb() As Integer
        Return ColorHelper.ToArgb(ColorHelper.HslToTVColor(Me.Hue, Me.Saturation, Me.Lightness, 1.0F))
    End Function
    Public Function ToColor() As System.Drawing.Color

        Dim v = ColorHelper.HslToTVColor(Me.Hue, Me.Saturation, Me.Lightness, 1.0F)

        ' Each 0–1 component is scaled to 0–255. FromArgb throws if a result falls outside that
        ' range.
        Return System.Drawing.Color.FromArgb(CInt(CSng(v.r * 255)), CInt(CSng(v.g * 255)), CInt(CSng(v.b * 255)))
    End Function
    Public Function ToColor(ByVal a As Single) As System.Drawing.Color

        Dim v = ColorHelper.HslToTVColor(Me.Hue, Me.Saturation, Me.Lightness, 1.0F)

        ' Alpha applies only to this screen colour; the engine colour is always built with alpha
        ' 1.
        Return System.Drawing.Color.FromArgb(CInt(CSng(a * 255)), CInt(CSng(v.r * 255)), CInt(CSng(v.g * 255)), CInt(CSng(v.b * 255)))
    End Function
    Public Function ToTVColor() As TV_COLOR

        Dim v = ColorHelper.HslToTVColor(Me.Hue, Me.Saturation, Me.Lightness, 1.0F)

        Return v
    End Function

End Structure
End Namespace
