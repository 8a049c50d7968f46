' Provides game-core helpers: a pause lock that freezes the simulation and locks controls while
' remembering what to restore, a record of text fields describing a simulation, and a probe of the
' engine's texture limits. Each constructor first calls AppGuard.Current.Initialize. Release
' restores only what the latest Pause captured.
Namespace UniverseSandbox
    Public Class PauseLock
        ''' <summary>
        ''' _wasRunning and _savedControls hold the pre-pause state that Release puts back, and
        ''' _forcePause lets Pause run even while already paused.
        ''' </summary>
        Private _isPaused, _reserved, _forcePause, _wasRunning, _savedControls As Boolean

        Public Sub New()
            AppGuard.Current.Initialize()
        End Sub

        Public ReadOnly Property IsPaused As Boolean
            Get
                Return _isPaused
            End Get
        End Property

        Public Sub Pause()
            If Not _isPaused Or _forcePause Then
                ' The running state and control lock are saved before they change, so Release can
                ' restore them exactly.
                _wasRunning = Globals.Simulation.IsRunning()
                Globals.Simulation.Pause()
                _savedControls = Globals.Settings.ControlsLocked
                Globals.Settings.ControlsLocked = True
                Globals.Log.Write(TextStore.Table.GetText(41740))
                _isPaused = True
            End If
        End Sub

        Public Sub Release()
            ' Release does nothing unless paused, so an unmatched call leaves the simulation as it
            ' is.
            If _isPaused Then
                _isPaused = False
                Globals.Simulation.SetRunning(_wasRunning)
                Globals.Settings.ControlsLocked = _savedControls
            End If
        End Sub
    End Class

    Public Class SimulationInfo
        Public Title, Description, Author, Version, Created, Category, FileName, ImageFile, Link, Tags, Notes As String

        Public Sub New()
            AppGuard.Current.Initialize()
        End Sub
    End Class

    Public Class GraphicsCapabilities
        Public Flag1, Flag2, SupportsLargeTextures As Boolean, MaxTextureHeight, MaxTextureWidth As Integer

        Public Sub New()
            AppGuard.Current.Initialize()
        End Sub

        Public Sub DetectTextureSupport()
            Dim height, width As Integer
            If Not TextStore.Table.IsSet(608) Then
                Try
                    ' The results go to the shared graphics settings, not to this instance's
                    ' fields.
                    Globals.Engine.GetMaxTextureSize(width, height)
                    Globals.Settings.Graphics.MaxTextureHeight = height
                    Globals.Settings.Graphics.MaxTextureWidth = width
                Catch wtf As Exception
                    Globals.Messages.LogError(TextStore.Table.GetText(41762), wtf)
                    ' The local width and height stay zero here, so after this fallback the check
                    ' below fails and the message is shown.
                    Globals.Settings.Graphics.MaxTextureHeight = 1024
                    Globals.Settings.Graphics.MaxTextureWidth = 1024
                End Try
                ' Both bounds must hold: 4096 by 2048 passes, while 8192 by 1024 fails.
                If width >= 4096 And height >= 2048 Then
                    Globals.Settings.Graphics.SupportsLargeTextures = True
                Else
                    Globals.Messages.ShowMessage(TextStore.Table.GetText(41838), False)
                    Globals.Settings.Graphics.SupportsLargeTextures = False
                End If
            End If
        End Sub
    End Class
End Namespace
