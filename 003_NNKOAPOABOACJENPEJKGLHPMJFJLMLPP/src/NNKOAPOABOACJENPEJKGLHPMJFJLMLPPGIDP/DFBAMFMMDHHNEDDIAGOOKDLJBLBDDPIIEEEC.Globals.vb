' Missing parts of the global module and the types its fields are declared with, written from their callers.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' The licence manager; its members are shared, so LockManager.X reads the same state.
    Public DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC As New LockManager

    Public Enum CPFGBKAANCKMBBJDHAGMEOMCCLJDIACKGCJM : Free : Orbit : Flyby : Paused : Running : GOPMNKMAHHMBGCFJMLDEIKFNLJEEAJBNDDML : IBCKEDLKINKIJKJDMNGDHAAGIMOIKONJHBKM : JBPAAININLGCHPEMINIMCKHHFCNEMDKMAMNHN : End Enum
    ' One physics simulation frame: its offsets from the world frame, its physics simulation id and whether it is in use.
    Public Structure EOMGKADJNKIOPOOHFGECMFMIFFNAINBCBNOB
        Public OMGGAOLMDHDFBMAKDLALAJJGFFLOFFDHNNLL, DBNAKIBOOIHPDMFEHMGKCBDNOIKHEAHJDDFE As VectorMath.DVector3
        Public HJJIMDMGGMBLPHDOEJBMLJLPADCCDHBPHDCP As Integer
        Public PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ As Boolean
    End Structure
    ' Engine objects (the start creates them).
    Public IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP As MTV3D65.TVEngine
    Public FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO As MTV3D65.TVTextureFactory
    Public EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB As MTV3D65.TVPhysics
    Public CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ As MTV3D65.TVGlobals
    Public DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA As MTV3D65.TVScene
    Public KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG As MTV3D65.TVDeviceInfo
    Public IPIKGNCFGHPCOHKCOACMPLDLFKKHOBEKCNKJ As MTV3D65.TVInternalObjects
    Public BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN As MTV3D65.TVScreen2DText
    Public MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG, POABLKFCAEGIOHOGAPNNLKCCAPOIIFODCAGN As MTV3D65.TVShader
    Public FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA, IKEECIIGGMMEEPAIGNKMOMHCPDFPOLOAFMAE, PIEGDFCNOJLCGDJMEDCHMOGHIBBBCJHFELIA, IEGNCOEHMGKIMOBCOBOMCGKJJOMNHLBKBCGO As MTV3D65.TVRenderSurface
    Public DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(), PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF() As MTV3D65.TVMesh

    Private ReadOnly rng As New Random()
    ' A random number between low and high.
    Public Function OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(ByVal low As Double, ByVal high As Double) As Double
        Return low + rng.NextDouble() * (high - low)
    End Function
    ' A random whole number from low to high, both included.
    Public Function IENMNOAFPKLAKHMPEMPDCBFKAKMBCMLNEFON(ByVal low As Integer, ByVal high As Integer) As Integer
        Return rng.Next(low, high + 1)
    End Function
    ' Value limited to the range low..high.
    Public Function NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(ByVal value As Double, ByVal low As Double, ByVal high As Double) As Double
        Return Math.Min(Math.Max(value, low), high)
    End Function
    ' Waits the given seconds while window messages keep being handled.
    Public Sub ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(ByVal seconds As Double)
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(Math.Max(0, Math.Min(10, CInt((until - Now).TotalMilliseconds))))
        Loop While Now < until
    End Sub
    ' A date as text, with the time of day when withTime is set.
    Public Function MNKPMOBLKBLDLNBIONHNIINCMAHMJIJLGNAA(ByVal value As Date, ByVal withTime As Boolean) As String
        Return If(withTime, value.ToString("yyyy-MM-dd HH:mm:ss"), value.ToString("yyyy-MM-dd"))
    End Function
    ' A number with thousands separators and the given count of decimals.
    Public Function HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(ByVal value As Double, ByVal decimals As Double) As String
        Return FormatNumber(value, CInt(decimals))
    End Function
    ' The running copies of this program among the processes of that name. Under Mono every program runs
    ' as "mono", so there a process counts only when its command line names this program's file.
    Public Function CopiesOfThisProgram(ByVal processName As String) As Process()
        Dim all = Process.GetProcessesByName(processName)
        If Type.GetType("Mono.Runtime") Is Nothing Then Return all
        Dim self = Process.GetCurrentProcess().Id
        Dim exe = System.IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        Return all.Where(Function(p) p.Id = self OrElse CommandLineOf(p.Id).Contains(exe)).ToArray()
    End Function

    Private Function CommandLineOf(ByVal pid As Integer) As String
        Try
            Return System.IO.File.ReadAllText("/proc/" & pid & "/cmdline").Replace(ChrW(0), " ")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' The template of a body about to be made: mass, name, radius, texture, distance, density, kind.
    Public Structure EBEKPIOPFCBPKOGAECDMDODLFFCJDLMOEGNE
        Public IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP, JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI, KJBNANEDANEBJHMFJNKGNDIFFLDDPPAJBEOF As Double
        Public CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH, ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ As String
        Public LDPFHJONHEDFFJBLALHFAGNGEMPGCDABPBPM As CPFGBKAANCKMBBJDHAGMEOMCCLJDIACKGCJM
        Public NNPFJFGJICGCMPFKDCMIIPBIAGCGJDJOOCPD As Boolean
    End Structure
    ' Account and engine keys read from the settings lines and shown on the account page (empty when unset).
    Public ReadOnly LADOJMLLCNJGACILMNLGKKLGCMKMKGKDLLGE As New AccountKeys
    Public Class AccountKeys
        Public OIAGNFJDLNMCIBEDDOIKCLJNGKJNPPGJABEJ, IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE, HLOOJPAIIPJCLGOHNLKBDJBGFPKNFOFBDDNP, GFEGDBKGBPFKDHAAPOMFPCLOBLDJFHEDNMEE As String
        Public GAGMEMDCLBHOOPPOKGAGGPOIDFCGEFLBOOON, CFBEFGHDEAHPLDJPJAJHMDALPGHBEEALALOD, IHHHFNGHCGGFIHNBNAJDCFFIFGJIJELBHKLK, FJJIMKBFOKBOANEIGGJPDJHFNDPIODPDAGAK As String
        Public BOCGGBGAPBLJOBECMBBMPLFIMGHKNILMABCC, IJCINFBNOJMIGLPINIDCACEOKBDGAIDGFPMP, PLPPJLMHGLAPMNMGGOJAIJPNJFAEGBCHOKMK As String
    End Class
    ' Landscape detail mode and whether the landscape must be built again.
    Public ReadOnly LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC As New LandscapeState
    Public Class LandscapeState
        Public KCBDKNDMLOHEADPMHMCJEKOBFIGEDICGDALA As JNPINHNPDPIMDOHKPLBNOMEIIAHOIGOGHBFP
        Public LKHMJCEJJNIIPJIFNKJPABPBFNADMFENHAGL As Boolean
    End Class
    ' Play statistics (counters kept between runs).
    Public ReadOnly ABHBMNKOELJNJAJCIJGJCEMHIOIOIDBPCNMG As New StatCounters
    Public Class StatCounters
        Public ReadOnly BHGEBLMGGLLJHIFFJHKIDEECKECKGMBHMIHO As New StoredSetting("stat.BHGEBLMG"), CPEDANPOFBBOCACMJHEMPOOMLNAPIGKOBACD As New StoredSetting("stat.CPEDANPO")
        Public ReadOnly DODEMOCIAPGBMAMBEFOMHCCANHMHEKDGACHG As New StoredSetting("stat.DODEMOCI"), FEOFOAGJOBKEOEFFLMAPJHDDAPPMCGAENOAO As New StoredSetting("stat.FEOFOAGJ")
        Public ReadOnly JCKLOPPCBDMPFHFHLINCNIEOEEIGIPDDFDHO As New StoredSetting("stat.JCKLOPPC"), JKHMPBECMODHEFCGBMCNOBEHAABBNLLGKPIA As New StoredSetting("stat.JKHMPBEC")
        Public ReadOnly JPAGFDLOKBCMKMPJMICOBPDHCDDKEMFMMGDA As New StoredSetting("stat.JPAGFDLO"), NBDGOIIEKBPPLNDJEAJFCAAGFNCNHCDCNKKM As New StoredSetting("stat.NBDGOIIE")
        Public ReadOnly NEHLKMMAPAJMAPDPKBJBNJOCPDLJKKENAIIM As New StoredSetting("stat.NEHLKMMA"), OKFCLNKELNCMDPBFNOOFPHEKCEEPKLEJIOEP As New StoredSetting("stat.OKFCLNKE")
    End Class
    ' Stored preferences (kept between runs).
    Public ReadOnly KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI As New StoredPreferences
    Public Class StoredPreferences
        Public ReadOnly CGIHAMGFHKFHFPGLNKBHBGIDEGIFKCGDMPBJ As New StoredSetting("pref.CGIHAMGF"), CIIDHNAIKBIBDDIAFLGFAAELFHIJNMKNPEDM As New StoredSetting("pref.CIIDHNAI")
        Public ReadOnly ECCKJAOGHGNPGGDAAEEPDIEJJIMIHDFFOEKH As New StoredSetting("pref.ECCKJAOG"), FMEDLJEPOCDBEOBAJNMKHENMFCFPNKJFPAJL As New StoredSetting("pref.FMEDLJEP")
        Public ReadOnly GMEGCHAGMIMHNBEMKBPBHAFHDBJIMPDAKCOI As New StoredSetting("pref.GMEGCHAG"), IMGMHMPMPAAHIDOGMBOIEAFCKKHPHBGNGEMC As New StoredSetting("pref.IMGMHMPM")
        Public ReadOnly IPLAPEIBCEHLFMCNHFHILPLHBMLPFPIAECDC As New StoredSetting("pref.IPLAPEIB"), OGHCKLJJBFCMOHFNBMBAKONBFJGILEBBMAMA As New StoredSetting("pref.OGHCKLJJ")
        ' Writes the stored values to their file.
        Public Sub NDKPFKFEFDLHLFOOHMBMCGDOBDLCMJFOPMNH()
            StoredSetting.Save()
        End Sub
        ' Back to the defaults: every stored preference is forgotten and reads as unset.
        Public Sub HGFPMCBDBCKGLIAHGCKFCLFLMFDAIAMGBNDL()
            StoredSetting.Forget("pref.")
        End Sub
    End Class

    ' Landscape detail mode.
    Public Enum JNPINHNPDPIMDOHKPLBNOMEIIAHOIGOGHBFP : Normal : Optimized : GKAIDOGNGAIBHOOEJGPFKJMGBEHJHMOFPIM : End Enum
End Module

' Texture load modes (type of the global EnginePhotoOmega_object).
Public Class JPDMBIFPLBFEGKFLECDNEGCPOCOBJJNPHOGI
    Public Enum EIABGBOLJNDODCDAMLJBIELJGJGNFNIBFPMM : Gui : TV_TEXTUREMODE_32BITS : TV_TEXTUREMODE_COMPRESSED : End Enum
End Class


' Type of the main window's field GBIBJK…, which nothing reads.
Public Class EBCNNFAKOBIMDDKGJBDDMENBGJFKNMHAPMAO : End Class

' Easing curve of DFBAMF….CBIPAI….
Public Enum ODPKBOPFBDOJCDKPNFONILEANHDOPCLDJJAM : Linear : EaseIn : EaseOut : End Enum

' Base of the main window and of the side dialog.
Public Class MJNNJLKCILPNIEOGMGCGOIJFNABIOEBPHOHI
    Inherits System.Windows.Forms.Form
    Private framedBounds As Rectangle, framedStyle As FormBorderStyle = FormBorderStyle.Sizable
    ' Leaves full screen: the frame and the bounds the window had come back.
    Public Sub JCBOBCOBIAKEANAKDNPJGBLLLNMJGJGMFMLN()
        If FormBorderStyle <> FormBorderStyle.None Then Return
        FormBorderStyle = framedStyle
        Bounds = framedBounds
    End Sub
    ' Goes full screen on the window's display, without a frame.
    Public Sub NLHACOLLDHEIFCKEKOGKIHHHKBPPHMCCLMOB()
        If FormBorderStyle = FormBorderStyle.None Then Return
        framedStyle = FormBorderStyle : framedBounds = Bounds
        FormBorderStyle = FormBorderStyle.None
        Bounds = Screen.FromControl(Me).Bounds
    End Sub
End Class

' Stereo output modes (type of the global input_object).
Public Class DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI
    Public Enum PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM : Off : Anaglyph : SideBySide : Interlaced : ShutterGlasses : HeadMounted : DualViewport : ADJLNCBOIBEPDFFLLIKFDIBPMKLEOPGIGDNG : End Enum
    Public Enum JDDMOHKPNBPJLFEAEJGGHLLLNIJCNDDCBFGN : Horizontal : Vertical : Checkerboard : HorizontalLines : VerticalLines : End Enum
    Public Enum NIAKNPFNCMGMKNHEMIOINJMMPDOMAKHNBPGB : Parallel : TopBottom : CrossEyed : KeepAspect : FullHeight : Stretch : Half : End Enum
End Class

' Type of the global load_object; its nested enum is the analytics event category.
Public Class AHBHNDKJAMHONOCIOOIJKPLCFDIBHPGAPOHL
    Public Enum PNABLEJIHPFELGPPOHFALMIOFCBAEKEBDDCH : General : Action : Info : End Enum
End Class

' Types of global fields that nothing reads.
Public Class FKIIBDBCOEMNCCJGHFANNDBAAPBJGMJGDNOL : End Class
Public Class HJJMFMAEOGEJHKMFGIFGNJGNPPDJEMNNJCGH : End Class
Public Class INNPHCLNCOMOOMBNDCJENFKPEPPBBDBMECNF : End Class
Public Class MHIAKMMFBJOAFELMHLGPEHDDNEJMEIHLOIGI : End Class
Public Class DLNMBNBKBGPOKEHNDHKCAPLIFLAPDOHLMOEK : End Class
Public Class NAHIHPONAPONIIFJPOHPFIJAPHKOAANEFLKM : End Class
Public Class BNHIKOHOKCKLAFJBIHJDKFJNNGMONJHIDNPL : End Class
Public Class PODCKHOPJEGOIJPCOBBHOGKNAGMHONLDIDOF : End Class
Public Class PFPLOGFLBCONLBAODJLJEIFPNJEMOHEAENJM : End Class
Public Class EALMODEKAIJJEHFDOPBHPCJGPPIAGNDOHLMA : End Class
Public Class IGJBFJINMOMOPBPNPLAKCNCDCEFNGMBDGABA : End Class
Public Class HJHNHBLMLLBLAPLPLBDMGNMAIOFPHOAKBHOI : End Class
Public Class LBGJIKODMPDFMPEKPGPGBBBBNDGKFCLKLIJG : End Class
Public Class LPKFNPFGKJBMKOMJHEOJFCDMJOMDEBOKOGPH : End Class
Public Class NMNJJGICADNCLNIDGPKCIEOFKDNHBDCHPJEN : End Class
Public Class APBIDEJMDOPBKKPEFCFHHJCNLKMFOLPOGEON : End Class
Public Class JMNNAACODEEGPAOBBKDLIDIKHNFBLGAADLKF : End Class
Public Class BEEOEEJIMBCCELKPGFNEADFOFDJDKBHDJPNN : End Class
Public Class COAFDCDOFABDLGKMMKMDMLLNHNKBBEIGLOCO : End Class
Public Class FCEELJIADBILEEGBDJDKCHPGKHIIBFENIGBE : End Class
Public Class OAGPAJCKMDMBBEJIACJIBECCOIELEDGBNBEN : End Class
Public Class PPFHELMNEDIENEGEPOLDONDFEMBOKLGOFGCK : End Class
Public Class AADBFECDCPKIOKENNCEDLDLMFMPKCLEIMNOJ : End Class
Public Class CIPKKLCLEJAPGIMKBLEPCHHILAHDNNNLLEFA : End Class
Public Class OLKJODEBAEMBCHPDEOBKGDJFDOGINHBKGFAO : Public Name As String : End Class

' A value kept between runs: a number, flag or text, read back as it was stored; Nothing until set, which
' reads as 0, False or "". All stored values share one file in the user's application data.
Public Class StoredSetting
    Private Shared ReadOnly values As New Dictionary(Of String, String)
    Private Shared loaded As Boolean
    Private ReadOnly key As String

    Public Sub New(ByVal name As String)
        key = name
    End Sub

    Public Function GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() As Object
        Load()
        Dim v As String = Nothing
        Return If(values.TryGetValue(key, v), v, Nothing)
    End Function

    Public Sub NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(ByVal value As Object)
        Load()
        values(key) = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
    End Sub

    ' The value as text, as a check box stores it.
    Public Sub FOMCLNHJGKBFGDPJOGFGPCIKPPMMFMGHAEDD(ByVal text As String)
        NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(text)
    End Sub

    Public Shared ReadOnly Property FilePath As String
        Get
            Return System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName, "stored.ini")
        End Get
    End Property

    ' Removes the stored values whose names start with the prefix.
    Public Shared Sub Forget(ByVal prefix As String)
        Load()
        For Each k In values.Keys.Where(Function(n) n.StartsWith(prefix)).ToList()
            values.Remove(k)
        Next
    End Sub

    Private Shared Sub Load()
        If loaded Then Return
        loaded = True
        If Not System.IO.File.Exists(FilePath) Then Return
        For Each line In System.IO.File.ReadAllLines(FilePath)
            Dim i = line.IndexOf("="c)
            If i > 0 Then values(line.Substring(0, i)) = line.Substring(i + 1)
        Next
    End Sub

    Public Shared Sub Save()
        Load()
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(FilePath))
        System.IO.File.WriteAllLines(FilePath, values.Select(Function(kv) kv.Key & "=" & kv.Value))
    End Sub
End Class


' Licence manager (also DFBAMF….DMJHBPBO…): it accepts no code and owns no licence, so the unlicensed paths run.
Public Class LockManager
    Public Shared OwnLicense As Boolean
    ' Trial length in seconds (set by the trial buttons) and the trial flags.
    Public Shared OHMPBKHDFFONKCPLKGFEBMDMHBCDMHEKNEII As Integer
    Public Shared GJAEAIINMNHCJALMMLPAMCEMMFNPJCJAIADM, JPBKFFPLCCBLFJBHMHFADJIMEJIPDGHIIDPM, DNGFFJMPKCENEOLOCIACCAGKIPNIOINOGFPL As Boolean
    ' Holder, e-mail and key of an owned licence: empty, none is owned.
    Public Shared CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH As String = "", IEFFKAIGNHHBGJNIJAKKLFKNFMFIFMJPNFHE As String = "", MEJODKNMADEJPCLOMAEMJOOICNOJFJLAMFOF As String = ""
    Private Shared trialStart As Date = Now

    ' True when licence details (a key) are held.
    Public Shared Function CCONNMMHAJKLOOGCMPFKFOODDBGNEDGDGPPP() As Boolean
        Return MEJODKNMADEJPCLOMAEMJOOICNOJFJLAMFOF <> ""
    End Function
    ' True when the held key is of the long (20+ character) form.
    Public Shared Function MCKLPFGONOPCJLIINNBGMFHOBDHNBNGBCBGM() As Boolean
        Return MEJODKNMADEJPCLOMAEMJOOICNOJFJLAMFOF.Length >= 20
    End Function
    ' Seconds of trial left.
    Public Shared Function FNIAAMDEEKFJIBEIEGOLHMDCLLMPMIJMNFEO() As Double
        Return OHMPBKHDFFONKCPLKGFEBMDMHBCDMHEKNEII - (Now - trialStart).TotalSeconds
    End Function
    ' True when a trial is set and has run out.
    Public Shared Function DMEGPAMCMANBHDNOFAPMJAEHBHJPCECAJECI() As Boolean
        Return OHMPBKHDFFONKCPLKGFEBMDMHBCDMHEKNEII > 0 AndAlso FNIAAMDEEKFJIBEIEGOLHMDCLLMPMIJMNFEO() <= 0
    End Function
    ' The licence action the options' licence button asks for: its request is taken (as the report window's is), then
    ' the activation form opens, which accepts no code.
    Public Shared Sub DGOIHNENKEPECDAOLJAEDEPBNFEGGOPHOBIH()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DGOIHNENKEPECDAOLJAEDEPBNFEGGOPHOBIH = False
        Using form As New UI.ActivationForm
            form.ShowDialog()
        End Using
    End Sub
    ' Licence-server actions (check, refresh): no licence server is reached, nothing changes.
    Public Shared Sub PPENCKEOLDFHCEDJIAOEGCEFMGLDLPIIIBDP() : End Sub
    Public Shared Sub HBCPCPDFDFEBLKLGEHGNABHHKMFJMBMJALLD() : End Sub
    Public Shared Sub KHNIPKNLIKENIGOOKMKGALLJNEHKDGJEAIPJ() : End Sub
    Public Shared Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA() : End Sub
End Class
End Namespace

Namespace GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL
    ' Message-box icon.
    Public Enum KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB : Information : Question : Warning : Update : KIEML_NUM6 : Never : End Enum
End Namespace
