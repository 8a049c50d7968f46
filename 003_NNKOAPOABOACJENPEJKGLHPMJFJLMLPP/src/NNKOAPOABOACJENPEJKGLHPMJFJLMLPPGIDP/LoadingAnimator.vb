' Shows a loading screen from a background thread while other work runs. Start stores the text and
' creates a BackgroundWorker on first use, then launches it unless a run is already active. The
' worker waits the given interval, then redraws the loading screen and progress bar about every
' 220 ms until the cancel flag or MO.State.BackBufferReady ends the loop. RequestStop and Stop
' share that cancel flag with the loop, which reads it between drawing steps. When the loop ends,
' the worker disposes itself and clears workerCreated, so the next Start builds a new worker.
Imports System.ComponentModel
Imports System.Threading
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class LoadingAnimator
    ''' <summary>
    ''' Cleared by the worker at the end of each run, so each run gets a fresh worker.
    ''' </summary>
    Private workerCreated As Boolean

    Private fontId As Integer

    Private worker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' True from Start until the drawing loop ends, and doubles as the loop condition.
    ''' </summary>
    Private updating As Boolean

    Private intervalMs As Integer

	Private loadingText As String

    Private descriptionText As String

    ''' <summary>
    ''' When True, each frame is covered with a black box instead of the copied back surface.
    ''' </summary>
    Private extraDrawIterations As Boolean

    Private workerFinished As Boolean

    ''' <summary>
    ''' Set by RequestStop and Stop, and cleared by Start; the worker checks it after its delay and
    ''' twice per frame.
    ''' </summary>
    Private cancelRequested As Boolean

    ''' <summary>
    ''' Cleared by Start so that Stop acts once per run.
    ''' </summary>
    Private stopRan As Boolean

    Public Sub New()
        ProtectionLoader.Instance.Initialize()
        workerCreated = False
    End Sub

	''' <summary>
	''' Called from Start only when no worker exists; updating is reset here even if creation
	''' failed.
	''' </summary>
	Private Sub InitializeWorker()
		Try
			workerCreated = True
			worker = New System.ComponentModel.BackgroundWorker
			worker.WorkerSupportsCancellation = True
			AddHandler worker.DoWork, AddressOf Worker_DoWork
		Catch ex As Exception
			MO.Log.WriteError(Protection.Runtime.GetString(152010), ex)
		End Try
		updating = False
	End Sub

	Public Sub Start(Optional ByVal text As String = "Loading", Optional ByVal intervalInSeconds As Single = 0, Optional addExtraDrawIterations As Boolean = False)
        If Protection.Runtime.Check(2704) = False Then Exit Sub
		extraDrawIterations = addExtraDrawIterations
        loadingText = text
		descriptionText = ""
        cancelRequested = False
        stopRan = False

        ' Start always clears cancelRequested, so calling it while a run is active also withdraws
        ' a pending stop request.
        If workerCreated = False Then
			InitializeWorker()
        End If
        ' If a run is already active, only the text and flags above change, and the running loop
        ' picks up the new text on its next frame.
        If updating = False Then
			MO.State.BackBufferReady = False
			workerFinished = False
			' Seconds become milliseconds, so 0.5 gives a 500 ms delay and the default 0 gives no
			' delay.
			intervalMs = intervalInSeconds * 1000
            updating = True
            ' A worker still busy from an earlier run is not restarted; the call is logged and the
            ' flags are put back to idle.
            If Not worker.IsBusy Then
				worker.RunWorkerAsync()
				If MO.Hud.Console IsNot Nothing Then MO.Hud.Console.SetState(ConsolePanel.DisplayMode.Busy)
			Else
                MO.Log.Write(Protection.Runtime.GetString(152086), False)
                workerFinished = True
                updating = False
            End If
        End If
    End Sub

	Public Sub RequestStop()
		cancelRequested = True
	End Sub

	Public Sub [Stop]()
		' Runs once per run; later calls in the same run are skipped, leaving the progress bar and
		' console as they are.
		If stopRan = False Then

			stopRan = True


			' The worker loop leaves at its next cancel check.
			cancelRequested = True


			MO.LoadingScreen.ProgressBar.StopAnimation()
			worker.CancelAsync()

			If MO.Hud.Console IsNot Nothing Then MO.Hud.Console.SetState(ConsolePanel.DisplayMode.Idle)
		End If
	End Sub

	Public ReadOnly Property IsUpdating As Boolean
		Get
			Return updating
		End Get
	End Property

    Public Property text As String
        Get
            Return loadingText
        End Get
        Set(ByVal value As String)
			loadingText = value
        End Set
    End Property

	Public Property DescText As String
		Get
			Return descriptionText
		End Get
		Set(ByVal value As String)
			descriptionText = value
		End Set
	End Property

    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        If Protection.Runtime.Check(2708) = False Then Exit Sub
        Thread.Sleep(intervalMs)

        'If our backbuffer becomes ready before refresh timer is up, user cancelled.
        If cancelRequested = True Then
            updating = False
            workerFinished = True
            Exit Sub
        End If

        ' Renders an empty frame and copies the main buffer into BackSurface, so each frame can
        ' draw the last scene behind the loading screen.
        If MO.State.RenderSettings.UseRenderSurface Then
            LoadingSurface.BeginRender(0)

            LoadingSurface.EndRender()
            MO.BackSurface.BltFromMainBuffer()
        End If


        Dim desc_HPADDING As Integer = 9
        Dim pb_PADDING As Integer = 7
        Dim desc_BOTTOM_PADDING As Integer = 14
        Dim descHeight As Single
        Dim descTextHeight_PADDING As Single
        ' The screen gets half the display in each direction; a 1920x1080 display gives 960 by 514
        ' (1080 / 2.1 ≈ 514.3, rounded).
        Dim ImageWidth As Integer = MO.Display.GetWidth() / 2
        Dim ImageHeight As Integer = MO.Display.GetHeight() / 2.1

        MO.LoadingScreen.Initialize(False, ImageWidth, ImageHeight, ColorUtil.Parse(Protection.Runtime.GetString(152150)), ColorUtil.Parse(Protection.Runtime.GetString(152174)))

        MO.LoadingScreen.SetText(loadingText)
        MO.LoadingScreen.SetDescription(descriptionText)

        MO.LoadingScreen.ProgressBar.Reset()

        MO.LoadingScreen.ProgressBar.StartAnimation()

        Do
            Try
                If MO.State.RenderSettings.UseRenderSurface Then
                    MO.Renderer.BeginFrame(False)
                Else
                    MO.Renderer.BeginFrame(True)
                End If
                MO.Text2D.TextureFont_GetTextSize(loadingText, fontId, descTextHeight_PADDING, descHeight)
                Dim text_HPADDING As Single = 9
                Dim text_VPADDING As Single = 7
                Dim desc_TOP_PADDING As Integer
                desc_TOP_PADDING = descTextHeight_PADDING / text_HPADDING
                Dim totalImageHeight As Integer
                Dim totalImageWidth As Integer
                totalImageHeight = desc_HPADDING + descTextHeight_PADDING + desc_HPADDING
                totalImageWidth = descHeight + text_VPADDING + pb_PADDING + desc_BOTTOM_PADDING


                ImageWidth = (MO.Display.GetWidth() - totalImageHeight) / 2
                ImageHeight = (MO.Display.GetHeight() - totalImageWidth) / 2.2

                If extraDrawIterations = True Then
                    MO.Screen2D.Draw_FilledBox(0, 0, MO.Display.GetWidth(), MO.Display.GetHeight(), Globals.RGBA(0, 0, 0, 1))
                ElseIf MO.State.RenderSettings.UseRenderSurface Then
                    Dim t As TV_TEXTURE = MO.TextureFactory.GetTextureInfo(MO.BackSurface.GetTexture())
                    ' Draws the whole back-surface texture from its top-left corner to its real
                    ' width and height minus one.
                    MO.Screen2D.Draw_Texture(MO.BackSurface.GetTexture(), 0, 0, t.RealWidth - 1, t.RealHeight - 1)
                End If

                MO.LoadingScreen.Update()
                MO.LoadingScreen.Draw()

                If cancelRequested = True Then
                    updating = False
                    Exit Do
                End If

                ' Start cleared this flag; when other code sets it, the loop ends without calling
                ' EndFrame for this frame.
                If MO.State.BackBufferReady = True Then
                    Exit Do
                End If

                MO.Renderer.EndFrame()
                ' Sets the redraw rate; DoEvents then processes pending window messages before the
                ' next frame.
                System.Threading.Thread.Sleep(220)
                Application.DoEvents()

                ' The text and description are applied again each frame, so values set through
                ' Text or DescText appear on the next frame.
                MO.LoadingScreen.SetText(loadingText)
                MO.LoadingScreen.SetDescription(descriptionText)

                If cancelRequested = True Then
                    updating = False
                    Exit Do
                End If
            Catch ex As Exception
                ' Any error while drawing is logged and ends the loop.
                MO.Log.WriteError(Protection.Runtime.GetString(152196), ex)
                updating = False
                Exit Do
            End Try
        Loop While updating

        workerFinished = True

        Try
			' The worker unhooks and disposes itself once drawing ends, and the cleared flag makes
			' the next Start create a new one.
			RemoveHandler worker.DoWork, AddressOf Worker_DoWork
			worker.Dispose()
			workerCreated = False

        Catch ex As Exception
            MO.Log.WriteError(Protection.Runtime.GetString(152250), ex)
        End Try
    End Sub
End Class
End Namespace
