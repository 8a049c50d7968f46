' Holds the program's shared state as a VB module, so every member is shared and any code in the
' namespace can reach it without an instance. It gathers physical, time and display constants,
' file and display settings, and references to the 3D engine objects imported from MTV3D65
' (engine, scene, viewports, input, textures, shaders, render surfaces), alongside the program's
' own subsystem objects. Constants are fixed at compile time. The Public fields start as Nothing
' and stay so until some code assigns them, so reads must come after that setup. Any code may
' replace these fields, and this module applies no locking to them.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

    ''' <summary>
    ''' Shared physics engine reference; like every field below, it reads as Nothing until assigned.
    ''' </summary>
    Public PhysicsEngine As TVPhysics

#Region "Global Constants"
    Public Const FILE_EXTENSION As String = ".ubox"
    Public Const SETTINGS_EXTENSION As String = ".xml"
    Public Const ACCEPT_DEBRIS_ECCENTRICITY As Single = 5.0F
    Public Const DEFAULT_SUN_TEXTURE As String = ""
    ''' <summary>
    ''' A variable among the constants, so its value can change at run time; it is Nothing before
    ''' its first assignment.
    ''' </summary>
    Public FILE_LOADED_DIR As String
    Public Const NO_FILE_LOADED As Boolean = False
#End Region

    ''' <summary>
    ''' Evaluated at compile time: 3600 * 24 = 86,400 seconds; SECONDS_YEAR and SECONDS_MONTH below
    ''' build on it.
    ''' </summary>
    Public Const SECONDS_DAY As Double = 3600 * 24
    Public Const SECONDS_HOUR As Double = 3600
    Public Const DAYS_YEAR As Double = 365.25
    ''' <summary>
    ''' 365.25 days * 86,400 s = 31,557,600 seconds, which counts the leap day as a quarter day each
    ''' year.
    ''' </summary>
    Public Const SECONDS_YEAR As Double = DAYS_YEAR * SECONDS_DAY
    ''' <summary>
    ''' 31,557,600 / 12 = 2,629,800 seconds, an average month rather than the length of any calendar
    ''' month.
    ''' </summary>
    Public Const SECONDS_MONTH As Double = SECONDS_YEAR / 12
    ''' <summary>
    ''' Code -99 goes with the label below. ZERO_AGE_HOLE and INVALID_NEGATIVE_TEMPERATURE also hold
    ''' -99, so the value alone does not tell which meaning applies.
    ''' </summary>
    Public Const UNIT_CODE_INVALID As Integer = -99
    Public Const UNIT_LABEL_INVALID As String = "**NULL**"
    Public Const ONE_AU As Double = 149597870691 'meters per AU
    Public Const ONE_LY As Double = 9460730472580800 'meters per light year
    Public Const DIST_LY_SUN As Double = 30856802499999996 'meters per parsec
    Public Const HUBBLE_CONST As Double = 70.1
    Public Const MASS_SUN As Double = 1.9891000000000002E+30
    Public Const MASS_EARTH As Double = 5.9736E+24
    Public Const MASS_GODZILLA As Double = 5.9736E+24
    Public Const MASS_JOVE As Double = 332981.7865273872
    Public Const MASS_SAGITTARIUS_A As Double = 1.9312943618588458E+17
    Public Const MASS_MOON As Double = 7.349E+22
    ''' <summary>
    ''' MASS_MOON / MASS_EARTH = 7.349E+22 / 5.9736E+24 ≈ 0.0123. It is stored as a literal, so
    ''' changing either mass does not update it.
    ''' </summary>
    Public Const MASS_EARTH_TO_MOON As Double = 0.012302464175706443
    ''' <summary>
    ''' Reciprocal of MASS_EARTH: 1 / 5.9736E+24 ≈ 1.674E-25. Multiplying a mass in kilograms by
    ''' this gives Earth masses with a multiply instead of a divide.
    ''' </summary>
    Public Const MASS_EARTH_INVERSE As Double = 1.6740324092674436E-25
    Public Const MASS_JUPITER As Double = 1.8986E+27
    ''' <summary>
    ''' MASS_JUPITER / MASS_EARTH = 1.8986E+27 / 5.9736E+24 ≈ 317.83. It is a literal, so it must be
    ''' kept in step by hand if either mass changes.
    ''' </summary>
    Public Const MASS_JUPITER_TO_EARTH As Double = 317.8317932235168
    Public Const MASS_EARTH_UNIT As Double = 1.0
    Public Const MASS_NEPTUNE_TO_EARTH As Double = 17.147113968126426
    ''' <summary>
    ''' MASS_SUN / MASS_EARTH = 1.9891E+30 / 5.9736E+24 ≈ 332,981.8, the same literal held by
    ''' MASS_JOVE.
    ''' </summary>
    Public Const MASS_SOL_TO_EARTH As Double = 332981.7865273872

    Public Const RLUNA As Double = 1737530.0 'meters
    ''' <summary>
    ''' 696,000 km * 1000 = 696,000,000 meters, computed at compile time.
    ''' </summary>
    Public Const RSUN As Double = 696000 * 1000.0 'meters
    Public Const REARTH As Double = 6371010.0 'meters
    Public Const RSATURN As Double = 60330000.0 'meters
    Public Const RJUPITER As Double = 69911000.0 'meters
    Public Const GALAXY_RADIUS As Double = 4.73036523629E+20 'meters
    Public Const G As Double = 9.80665 'acceleration due to gravity at Earth's surface
    Public Const G_EARTH_LOST As Double = 29526.57359046471
    Public Const LIGHTSPEED As Double = 299792458 'meters per second
    Public Const GM As Double = 6.6725985E-11 ' universal gravitational constant
    Public Const BIG_G As Double = 398594343996000.0 ' standard gravitational parameter of Earth
    Public Const MAX_G As Double = 0.00000000012
    Public Const MAX_G_INITIAL As Double = 0.00000000012

    ''' <summary>
    ''' .NET custom date format giving year-month-day, then hour and minute; hh gives the hour on a
    ''' 12-hour clock.
    ''' </summary>
    Public Const DATE_FORMAT As String = "yyyy-MM-dd hh:mm"

#Region "Updating"

    Public Const EXE_ZIP_LOCATION As String = "Universe Sandbox.exe"

#End Region

    Public Const UBOX_APPLICATION_PROTOCOL As String = "universesandbox:"
    Public Const BUY_PATH As String = "http://product.example/buy/"
    Public Const HELP_PATH As String = "http://product.example/help/ubox/"
    Public Const DOWNLOAD_PATH As String = "http://product.example/download/"

    Public Const FORCE_DOUBLE_STATS_DISPLAY_WHEN_BELOW As Single = 0.45F
    Public Const FORCE_EXPONENTS_WHEN_ABOVE_100TO As Single = 0.5F
    Public Const FORCE_EXPONENTS_WHEN_ABOVE_10thTo As Single = 4.0F
    Public Const FORCE_DOUBLES_DISPLAY_WHEN_LESS_THAN As Single = 0.22F

#Region "Constants"

    Public Const CONST_UNDEFINED As Single = 1
    Public Const CONST_HELIUM As Single = 3.5F

#End Region

    Public Const COLORED_DISPLAY_MODES As Integer = 20
    Public Const RED_ZERO As Single = 0.7F
    Public Const GREEN_ZERO As Single = 1
    Public Const BLUE_ZERO As Single = 2.0F
    Public Const MAX_SPECTRAL_COLOR As Single = 0.4F
    Public Const MAX_AMBIENT_COLOR As Single = 0.5F
    Public Const MAX_DIFFUSE_COLOR As Single = 0.8F

    ''' <summary>
    ''' Defined from SECONDS_HOUR, so the base step is 3600 seconds and stays equal to it if that
    ''' constant changes.
    ''' </summary>
    Public Const PRINCIPLE_TIME_STEP As Double = SECONDS_HOUR

    Public Const FEEDBACK_EMAIL As String = "feedback@product.example"
    Public Const CRASH_EMAIL As String = "crash@product.example"
    Public Const SYSTEM_EMAIL As String = "system@product.example"
    Public Const ACTIVATION_EMAIL As String = "activation@product.example"
    Public Const ELSE_EMAIL As String = "else@product.example"
    Public Const ANONYMOUS_EMAIL As String = "anonymous@product.example"
    Public Const UPDATE_SUCCESS_EMAIL As String = "updatesuccess@product.example"
    Public Const STATISTICS_FILENAME As String = "Stats.data"
    Public Const CONFIG_FILENAME As String = "Settings.config"
    Public Const MASTER_WINDOW_NAME As String = "Universe Sandbox"
    Public Const SUBREALITY_DIRECTORY_NAME As String = "Universe Sandbox"

    ''' <summary>
    ''' Shares -99 with UNIT_CODE_INVALID and the temperature marker below, so comparisons against
    ''' -99 cannot separate these meanings.
    ''' </summary>
    Public Const ZERO_AGE_HOLE As Double = -99
    Public Const INVALID_NEGATIVE_TEMPERATURE As Double = -99
    Public Const COLOR_INDEX_REDGIANT As Integer = -1184827
    Public Const HYDROGEN_HELIUM_NEBULA_DENSITY As Double = 2
    Public Const AVG_NEBULA_DENSITY As Double = 5
    Public Const GALAXY_DENSITY As Double = 5
    Public Const SPIRAL_GALAXY_DENSITY As Double = 3.5
    Public Const STAR_DENSITY As Double = 2.0
    Public Const AGE_SUN As Double = 1.5
    Public Const OORT_CLOUD_DENSITY As Double = 1.0
    Public Const AVG_MOLECULAR_CLOUD_DENSITY As Double = 0.7
    Public Const H2_MOLECULAR_CLOUD_DENSITY As Double = 0.3
    Public Const SUPER_CLUSTER_DENSITY As Double = 1.7
    Public Const ZERO_G_TEMP As Double = 6.0
    ''' <summary>
    ''' Stefan–Boltzmann constant in W per square meter per kelvin to the fourth; radiated power per
    ''' area is this value times the kelvin temperature to the fourth power.
    ''' </summary>
    Public Const STEFAN_CONST As Double = 0.000000056704
    ''' <summary>
    ''' Absolute zero in Celsius. Subtracting it from a Celsius value gives kelvin, e.g. 20 -
    ''' (-273.15) = 293.15 K.
    ''' </summary>
    Public Const ABSOLUTE_ZERO As Double = -273.15
    Public Const RED_ONLY_COLOR_COUNT As Integer = 130

    Public VAULT_CODE As String
    Public SV As TVRenderSurface

#Region "Simulation Render Targets"
    ''' <summary>
    ''' Off-screen render surfaces held as separate references; each must be created before anything
    ''' renders into it or reads from it.
    ''' </summary>
    Public LENSFLARE_RENDER As TVRenderSurface
    Public HDR_RENDER As TVRenderSurface
    Public FINAL_COMP As TVRenderSurface
    Public BLOOM_RENDER As TVRenderSurface
    Public HIS_COMP As TVRenderSurface
    Public LENSFLARE_GHOSTS As TVRenderSurface
#End Region


    ''' <summary>
    ''' Settings objects shared by all code here; replacing either reference swaps the settings for
    ''' every reader at once.
    ''' </summary>
    Public colorSettings As OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
    Public engineSettings As ECGAKILKGHAHLEODLEHELNLEHKPOKFBBIFHK


    Public VP As TVViewport
    Public mainMenuCamera As TVViewport
    Public TVE As TVEngine
    Public TVScene1 As TVScene
    Public TVIE As TVInputEngine
    Public TVG As TVGlobals
    Public F2 As TVTextureFactory ' the texture loader
    Public M As TVMathLibrary ' math utility library
    Public L1 As TVLandscape
    Public LE As TVLightEngine 'control the light
    Public A As TVAtmosphere 'control the atmosphere
    Public DInfoH As TVDeviceInfo
    ''' <summary>
    ''' IO is the one Private member, so only this module's own partial declarations can reach it.
    ''' </summary>
    Private IO As TVInternalObjects
    Public Tools As FKIIBDBCOEMNCCJGHFANNDBAAPBJGMJGDNOL
    Public CF As TVCameraFactory 'maniuplate the camera easily
    Public DX As HJJMFMAEOGEJHKMFGIFGNJGNPPDJEMNNJCGH
    Public Grid As PKHGHDFDFOEPALCLNPGPIABJHFDKCMFAGGMH

    Public HJam As INNPHCLNCOMOOMBNDCJENFKPEPPBBDBMECNF


#Region "Screen GUI Text"

    Public pgbar As TVScreen2DImmediate

    Public TVSText As TVScreen2DText   'Main text displayed to screen

    Public renderText_shader As TVShader


#Region "Screen Render Targets"
    ''' <summary>
    ''' Screen-level targets, kept apart from the simulation targets above; each is a
    ''' TVRenderSurface reference that is Nothing until created.
    ''' </summary>
    Public MainSimulationSurface As TVRenderSurface
    Public PrebloomSurface As TVRenderSurface
    Public GlowSurface As TVRenderSurface
    Public LightShaftsRender As TVRenderSurface
    Public UserInterfaceSurface As TVRenderSurface
#End Region

#End Region

    Public lensFlareShader As TVShader

    ''' <summary>
    ''' One shared slot for each subsystem object. render_object and secondaryRender_object have the
    ''' same type, so two independent instances of it can be held at once.
    ''' </summary>
    Public G_object As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
    Public input_object As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI
    Public M_object As MHIAKMMFBJOAFELMHLGPEHDDNEJMEIHLOIGI
    Public launch_object As KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
    Public user_object As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
    Public fixDepth_object As ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
    Public load_object As AHBHNDKJAMHONOCIOOIJKPLCFDIBHPGAPOHL
    Public audio_object As DLNMBNBKBGPOKEHNDHKCAPLIFLAPDOHLMOEK
    Public visual_object As FrameTimer
    Public C_object As ViewCamera
    Public actorInfo_object As InputManager
    Public save_object As NAHIHPONAPONIIFJPOHPFIJAPHKOAANEFLKM
    Public detectCollisions_object As BNHIKOHOKCKLAFJBIHJDKFJNNGMONJHIDNPL
    Public raycast_object As PODCKHOPJEGOIJPCOBBHOGKNAGMHONLDIDOF
    Public struct_object As PFPLOGFLBCONLBAODJLJEIFPNJEMOHEAENJM
    Public animate_object As EIJFNJOBGLOPEJIEEIHMNJKDBAMCDLAFNAKF
    Public particle_object As EALMODEKAIJJEHFDOPBHPCJGPPIAGNDOHLMA
    Public gui_object As IGJBFJINMOMOPBPNPLAKCNCDCEFNGMBDGABA
    Public opti_object As IHJDHMFPJEEGADNNMJEKCIJLJDHOEJGAEAFB
    Public HH_object As HJHNHBLMLLBLAPLPLBDMGNMAIOFPHOAKBHOI
    Public render_object As LBGJIKODMPDFMPEKPGPGBBBBNDGKFCLKLIJG
    Public secondaryRender_object As LBGJIKODMPDFMPEKPGPGBBBBNDGKFCLKLIJG
    Public stats_object As MJFMLGPGEMFFIGLEDPPFOCEMGOJGHOIPJKEK
    Public convert_object As PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
    Public convertcube_object As LPKFNPFGKJBMKOMJHEOJFCDMJOMDEBOKOGPH
    Public universe_object As EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
    Public universe_map_object As NMNJJGICADNCLNIDGPKCIEOFKDNHBDCHPJEN
    Public multithread_object As IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
    Public texture_object As GHPCIFHKKCBBDONPPGJEJMNGEODOHGJDGFCB
    Public mMain_object As DragTool
    Public misc_object As APBIDEJMDOPBKKPEFCFHHJCNLKMFOLPOGEON
    Public MJM_object As EGOCAJCOBMKKJJEIKENBPBPCFHBCOAPJJOHM
    Public matrix_object As JMNNAACODEEGPAOBBKDLIDIKHNFBLGAADLKF
    Public EngPht_Object As BEEOEEJIMBCCELKPGFNEADFOFDJDKBHDJPNN
    Public EnginePhotoOmega_object As JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI
    Public Eng3pht_object As CameraScript
    Public Plagiarize_object As COAFDCDOFABDLGKMMKMDMLLNHNKBBEIGLOCO
    Public Ini_object As FCEELJIADBILEEGBDJDKCHPGKHIIBFENIGBE
    Public CL_object As DJAAHPMMILIGJNCJNNIIEHKMFPABAMLNIMNH
    Public PS_object As FrameRenderer
    Public game_object As EEJCHIOMIJEBDAFHNAINMBFKPNMFNICDOFPN
    Public exePtr_object As OAGPAJCKMDMBBEJIACJIBECCOIELEDGBNBEN
    Public beat_detect_object As PPFHELMNEDIENEGEPOLDONDFEMBOKLGOFGCK
    Public effects_object As IMNBCKJIBMCIHPKMEMJMJIKMPEHDPCLHNMCA
    Public multiView_object As BDKMLACHDDGKEHOIEILDCFAAICHIGKIKDDOL
    Public end_object As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
    Public anyKey As AADBFECDCPKIOKENNCEDLDLMFMPKCLEIMNOJ
    ''' <summary>
    ''' An array of a type nested in this module; it is Nothing until sized or assigned, so it must
    ''' be set up before indexing.
    ''' </summary>
    Public modellerObject As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EOMGKADJNKIOPOOHFGECMFMIFFNAINBCBNOB()

    Public FLAME As Body()


#Region "Mesh Holding arrays"

    ''' <summary>
    ''' Each mesh array starts as Nothing and must be sized or assigned before any element is read
    ''' or written.
    ''' </summary>
    Public GLOBAL_MESH_ARRAY As TVMesh()
    Public BOSS_MESH_ARRAY As TVMesh()
    Public SHIP_MESH_ARRAY As PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN()
    Public WEAPON_MESH_ARRAY As OLKJODEBAEMBCHPDEOBKGDJFDOGINHBKGFAO()
    Public ASTEROID_MESH_ARRAY As IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI()

    ''' <summary>
    ''' Declared as a single object rather than an array, unlike the fields around it.
    ''' </summary>
    Public COVER_MESH_ARRAY As CIPKKLCLEJAPGIMKBLEPCHHILAHDNNNLLEFA

#End Region

#Region "DLC Shaders"

    ''' <summary>
    ''' Shader references, each Nothing until loaded; code that binds them to meshes must run after
    ''' they are created.
    ''' </summary>
    Public textureLayer_shader As TVShader
    Public Night_Cluster_shader As TVShader
    Public Black_Planet_shader As TVShader
    Public Star3D_shader As TVShader

#End Region

End Module
End Namespace
