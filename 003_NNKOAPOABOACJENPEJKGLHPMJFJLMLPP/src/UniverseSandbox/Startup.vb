' Brings the application up in one fixed sequence, storing every service, engine object and
' setting on the shared AppState so the rest of the program can reach them. It installs error
' handling and creates the console, options, timing, assets and default settings. It then creates
' the TV3D engine on the main form's window, retrying once after a failure, and builds the
' engine's helper objects. Capability checks decide whether reduced quality or shader-free
' rendering is used. Finally it creates the GUI and console variables, initializes the simulation
' subsystems, and sets up the camera and renderer. Most failures are logged to the developer
' console, and startup carries on instead of stopping.
Imports MTV3D65

Namespace UniverseSandbox
Partial Public Module Startup
    ''' <summary>
    ''' Most steps read AppState members filled by earlier steps, so moving a call earlier can make
    ''' it meet an unset member. The texture factory must exist before Init3DWindowed, and the
    ''' engine must be initialized before the TV3D helper classes, the viewport calls and the render
    ''' targets.
    ''' </summary>
    Public Sub Initialize()
        'Start TV3D
        Dim starterror As Boolean = False

        Dim Display_Modes() As Integer

        ' When this call returns True, the method returns at once, before the thread exception
        ' handler is attached or any AppState object is created.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(204) Then
            Exit Sub
        End If

        'Catch unhandled exceptions in another way, displaying an error message or something, we don't want the process to be silently terminated
        AddHandler Application.ThreadException, AddressOf OnThreadException

        ' Runs after the ThreadException handler is attached, so both are in place before any
        ' engine, file or device work can throw.
        SetUpErrorHandling()

        ' Created before the engine exists because the display-mode check below queries it
        ' directly.
        AppState.DeviceInfo = New TVDeviceInfo
        ' The console is created first so that the options, timing and asset steps can log. It is
        ' only started after the assets are loaded and the catalogue files are queued.
        AppState.DevConsole.Create()
        AppState.Options.Create()
        AppState.Timing.Open(False)
        AppState.Assets.Initialize()
        AppState.Assets.Load()
        ' The object catalogue: its files are queued here and read in the background once the interface is ready.
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.AAEEIPKOCCPPFBOBDKBAPNDCMNCEACEGFMFO()
        AppState.DevConsole.Start()
        ' These effect flags are starting values only. The shader fallback further down turns both
        ' off when the device is low-end or lacks pixel shader support, and Effects.Initialize
        ' runs after that, so it sees the final values.
        AppState.Settings.Effects = New EffectSettings
        AppState.Settings.Effects.ShadersEnabled = True
        AppState.Settings.Effects.PostProcessEnabled = True
        AppState.Settings.PanelWidth = 352 'Default resolution of UI
        AppState.Settings.PanelHeight = 660
        AppState.Settings.PanelOpacity = 100
        AppState.Settings.ShowToolbar = True
        AppState.Physics.Integrator.Steps = 10
        AppState.Settings.ShowGrid = True
        AppState.Renderer.Options.SetVSync(True)
        AppState.Settings.ShowLabels = True
        AppState.Settings.ShowTrails = False
        AppState.Physics.TimeScale = 1
        AppState.Physics.Paused = False
        AppState.Camera.SetEnabled(True)
        AppState.Settings.ShowOrbits = True
        AppState.Settings.ShowStars = False
        AppState.History.SetCapacity(5)
        AppState.Settings.MaxTerrainLod = 3 'Max Terrain Lod Level
        AppState.Settings.TerrainLod = 3
        AppState.Settings.CapTerrainLod = False  'Cap Terrain Lod To Max Setting
        AppState.Settings.ShowHelp = False
        AppState.Settings.SetAutosaveInterval(50)
        ' DebugMode is set only when the process was started with this command-line argument.
        ' Otherwise it keeps whatever value Settings already holds.
        If SystemInfo.HasArgument(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(10606)) Then
            AppState.Settings.DebugMode = True
        End If
        ' The & operator treats a Nothing title as an empty string, so the form text is never set
        ' to Nothing.
        AppState.MainForm.Text = AppState.Settings.AppTitle & ""
        Try
            ' A Format value below 16 only produces a warning box and a console line, and startup
            ' continues. An exception from querying the mode is logged and likewise ignored.
            Dim CurrentDisplayMode As TV_MODEFORMAT = AppState.DeviceInfo.GetCurrentDisplayMode
            If CurrentDisplayMode.Format < 16 Then
                MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(10626), AppState.Settings.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                AppState.DevConsole.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11334), False)
            End If
        Catch ex As Exception
            AppState.DevConsole.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11394), ex)
        End Try

        ' The startup view is shown before the engine is attached to the form's Handle below.
        AppState.MainForm.ShowStartup()

        'Create Texture Factory (Must be created before Init3DWindowed)
        Try
            ' A failure here is only logged, and execution moves on to engine creation.
            AppState.TextureFactory = New TVTextureFactory
        Catch ex As Exception
            AppState.DevConsole.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11458), ex)
        End Try

        Try
            AppState.Display.SetFullscreen(False)
            ' First attempt: a windowed engine is created and bound to the main form's handle,
            ' with console lines written before and after so a hang or failure can be located in
            ' the log.
            CreateEngine()
            AppState.DevConsole.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11512) & AppState.MainForm.Handle.ToString(), False)
            AppState.Engine.Init3DWindowed(AppState.MainForm.Handle, True)
            AppState.DevConsole.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11552), False)
        Catch ex As Exception
            AppState.DevConsole.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11602), ex)

            ' Retry path: the failed engine's resources are released and its reference cleared,
            ' with a forced collection on each side. After a half-second wait a fresh engine is
            ' built and initialized again. If this second attempt also throws, the user is shown
            ' an error and ClearAll runs, but the method does not return, so the remaining steps
            ' still execute.
            Try
                GC.Collect()
                AppState.Engine.ReleaseAll()
                AppState.Engine = Nothing
                GC.Collect()
                AppState.Wait(0.5F)
                CreateEngine()
                AppState.Engine.SetLicenseFile("")
                AppState.Engine.Init3DWindowed(AppState.MainForm.Handle, True)
            Catch ex2 As Exception
                AppState.DevConsole.LogError(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11652), ex2)
                MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11702) & AppState.Settings.AppTitle & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(11780), AppState.Settings.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ClearAll()
            End Try
        End Try

        ' Reached whichever engine attempt succeeded, because the render targets need an
        ' initialized engine.
        LoadRenderTargets()

        ' A warning is raised only for values from 0 up to 9999. For example, 5000 warns, while
        ' 20000 or a negative result such as -1 does not. Because And does not short-circuit, both
        ' comparisons are always evaluated, and the memory figure is queried again for the
        ' message.
        If AppState.TextureFactory.GetFreeTextureMemory() < 10000 And AppState.TextureFactory.GetFreeTextureMemory() >= 0 Then
            Dim Message As String = ""
            Message = AppState.Settings.AppTitle & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(12646) & AppState.FormatBytes(AppState.TextureFactory.GetFreeTextureMemory()) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(12678)
            AppState.DevConsole.LogError(Message, Nothing)
            MessageBox.Show(Message, AppState.Settings.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'The 3D engine is ready, create other TV3D classes
        AppState.CameraFactory = New TVCameraFactory
        AppState.LightEngine = New TVLightEngine
        AppState.MaterialFactory = New MaterialManager
        AppState.Scene = New TVScene
        AppState.Input = New TVInputEngine
        AppState.Globals = New TVGlobals
        AppState.MathLibrary = New TVMathLibrary
        AppState.Landscape = New TVLandscape
        AppState.Atmosphere = New TVAtmosphere
        AppState.Screen2D = New TVScreen2DImmediate
        AppState.Screen2DText = New TVScreen2DText
        ' After this, angles passed to the engine are taken in degrees, and the viewport follows
        ' changes to the window size.
        AppState.Engine.GetViewport().SetAutoResize(True)
        AppState.Engine.SetAngleSystem(CONST_TV_ANGLE.TV_ANGLE_DEGREE)

        ' HookEvents is called here, before input is attached, and again once the GUI manager and
        ' its skin have been initialized.
        HookEvents()
        AppState.MainForm.InputHook.Attach()
        'event handler to process console tabs when tab key is pressed
        AppState.DevConsole.AttachTabHandler()

        AppState.Renderer.RenderScene(False) 'Render scene (False to not send to back buffer, draw it later)

        ' Covers the whole display area, from 0,0 to the display's width and height, with a box
        ' coloured by ColorHelper.Rgba(0, 0, 0, 1).
        AppState.Screen2D.Draw_FilledBox(0, 0, AppState.Display.GetWidth(), AppState.Display.GetHeight(), ColorHelper.Rgba(0, 0, 0, 1))

        Dim Mode As String
        Try
            ' The first display mode is read only when the array exists and has at least one
            ' entry. Any exception is kept in LastErrorMessage instead of being logged.
            If Display_Modes IsNot Nothing AndAlso Display_Modes.Length > 0 Then
                Mode = Display_Modes(0).ToString()
            End If
        Catch ex As Exception
            AppState.LastErrorMessage = ex.Message
        End Try

        AppState.TextRenderer.Load()

        'Set the anisotropic filter to the highest setting
        Dim s As TVScene = AppState.Scene
        ' Works through a local alias to the shared scene, which is cleared afterwards. The scene
        ' object itself stays on AppState.
        s.SetMaxAnisotropy(16)
        s.SetTextureFilter(CType(3, CONST_TV_TEXTUREFILTER))
        s = Nothing

        'Normal TV3D Text Driver
        AppState.Screen2D.Settings_SetTextureFilter(CType(1, CONST_TV_TEXTUREFILTER))
        AppState.Screen2D.Settings_SetAlphaBlending(True, CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)

        AppState.Audio.SetQuality(QualityLevel.Medium)
        ' The overlay text is a fixed message followed by the application title. The version text
        ' is placed in the footer.
        AppState.Overlay.ShowMessage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(12846) & AppState.Settings.AppTitle, 0, True)
        AppState.Overlay.SetFooter(BuildInfo.GetVersionText())

        ' ShadersUnavailable is first set from the low-end check. Afterwards the pixel-shader
        ' result can only raise it to True, never back to False.
        If AppState.Hardware.Graphics.IsLowEndDevice() Then
            AppState.Settings.ShadersUnavailable = True
        Else
            AppState.Settings.ShadersUnavailable = False
        End If

        ' Detect must run after Initialize and before Results is read by the checks that follow.
        AppState.Capabilities.Initialize()
        AppState.Capabilities.Detect()

        ' ReducedQuality is turned on when the results report NoVertexShader3 or when starterror
        ' is True. The user gets an information box, a console line is written, and startup
        ' continues.
        If AppState.Capabilities.Results.NoVertexShader3 Or starterror Then
            AppState.Settings.ReducedQuality = True
            AppState.DevConsole.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(12866), False)
            MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(12928), AppState.Settings.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If AppState.Capabilities.Results.NoPixelShader Then
            AppState.Settings.ShadersUnavailable = True
        End If

        ' Shader fallback. For example, a device that passes the low-end check but reports
        ' NoPixelShader still arrives here through ShadersUnavailable. The hardware shader switch
        ' and both effect flags set at the top are turned off, and the engine's internal shader
        ' model is set to value 0.
        If AppState.Hardware.Graphics.IsLowEndDevice() Or AppState.Settings.ShadersUnavailable Then
            AppState.DevConsole.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13250), False)
            MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13280), AppState.Settings.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            AppState.Hardware.Graphics.SetShadersEnabled(False)
            AppState.Settings.Effects.PostProcessEnabled = False
            AppState.Settings.Effects.ShadersEnabled = False
            AppState.Engine.SetInternalShaderVersion(CType(0, CONST_TV_SHADERMODEL))
        End If

        ' The status gradient runs from green through yellow at 0.5 to red. The mono gradient runs
        ' from white to black, and both use the same scale of 1, 1, 0.6.
        AppState.StatusGradient = New Gradient
        AppState.StatusGradient.SetColors(New ColorValue(Color.Green), New ColorValue(Color.Red))
        AppState.StatusGradient.AddStop(New ColorValue(Color.Yellow), 0.5F)
        AppState.StatusGradient.SetScale(1, 1, 0.6F)
        AppState.MonoGradient = New Gradient
        AppState.MonoGradient.SetColors(New ColorValue(Color.White), New ColorValue(Color.Black))
        AppState.MonoGradient.SetScale(1, 1, 0.6F)
        ' Runs after the shader fallback, so it starts from the final effect flags.
        AppState.Settings.Effects.Initialize()

        ' The skin is loaded before Initialize, and controls are created only after events are
        ' hooked. The console is then loaded into the GUI and hidden until the user opens it.
        AppState.Gui = New GuiManager
        AppState.Gui.Skin.Load()
        AppState.Gui.Initialize()
        HookEvents()
        AppState.Gui.CreateControls()
        AppState.DevConsole.Load()
        AppState.DevConsole.IsVisible = False

        ' An unsupported processor count only logs a console line with the count and does not
        ' change any setting.
        If SystemInfo.IsSupportedProcessorCount(SystemInfo.GetProcessorCount()) = False Then
            AppState.DevConsole.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13734) & SystemInfo.GetProcessorCount(), False)
        End If

        AppState.Timing.Mark()
        ' Sixteen console variables are registered, each with a name, an initial value, a second
        ' string and three further arguments. The first seven take a seconds value from
        ' Preferences multiplied by 1000, so 0.25 becomes 250. The next seven take a Preferences
        ' number unchanged, and the last two start at 0.
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13810), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13838)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13858), 1, True, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13866), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13890)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13906), 1, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13914), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13934)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13946), 1, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13954), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13972)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13982), 1, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(13990), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14016)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14034), 3, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14042), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14064)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14086), 3, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14094), AppState.Preferences.GetSeconds(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14116)) * 1000, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14138), 3, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14146), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14180)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14200), 1, True, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14206), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14236)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14252), 1, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14258), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14284)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14296), 1, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14302), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14326)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14336), 1, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14342), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14374)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14392), 3, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14398), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14434)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14456), 2, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14462), AppState.Preferences.GetNumber(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14498)), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14520), 2, False, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14526), 0, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14550), 2, True, 1)
        AppState.DevConsole.AddVariable(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14560), 0, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14586), 2, False, 1)

        ' The simulation subsystems are initialized only after the engine, the GUI and the console
        ' exist. Audio.Initialize must come before LoadSounds, and controllers attach to the same
        ' window handle the engine uses.
        AppState.Tools = New ToolManager
        AppState.Bodies.Initialize()
        AppState.Trails.Initialize()
        AppState.Camera.Initialize()
        AppState.Audio.Initialize()
        AppState.Audio.LoadSounds()
        AppState.Labels.Initialize()
        AppState.Physics.Initialize()
        AppState.Controllers.Attach(AppState.MainForm.Handle)
        AppState.Sky.Initialize()
        ' The GUI is opened with a fixed name only after every subsystem above is initialized.
        AppState.Gui.Open(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(14602))

        'Set up TV3D perspective and camera
        SetUpCamera()

        ' Runs last, after the camera has been set up.
        AppState.Renderer.Initialize()
    End Sub
End Module
End Namespace
