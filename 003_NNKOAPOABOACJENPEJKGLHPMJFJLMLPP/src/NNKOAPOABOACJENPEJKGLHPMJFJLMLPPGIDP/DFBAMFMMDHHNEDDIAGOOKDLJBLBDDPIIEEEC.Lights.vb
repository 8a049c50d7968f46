' Scene lighting under the names the renderer, the options window, the camera and the particle code use: the light
' list, ambient level, the fallback screen/system lights with their fade, and the lighting options.
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN As New SceneLights
    Public DEDNAEJCENJPFPFAOBFFPDJJIFEPLLGIMMAL As New TVLightEngine
End Module

Public Class SceneLights
    ' Shader lighting on, shader available, dust shadows, fallback ("phantom") sun, lights made by collisions.
    Public GPIKECDMJLKDGNOOHDGLMKMLCKOJLKFPNIOJ, HJIHDLIPJGAEEJPBDIEPLOBGJKPIOGANIPKH, FJEKEHNCNFBPPMIICGIGGNKKJFLAFEEICNPJ, PEBHGGKLEPGKCBJLLDGLELILOPEADFNLHMLK, PNELKGPKIPIIFNJMKLDFNGLALDIFHFOHGKHL As Boolean
    ' Fade of the fallback lights, and the fallback screen and system lights.
    Public AJLNPAIBEJHKONLNGOMGMICAGMIHBJLFJDKA As New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Public JIEBGMGBBBHCPGCAOKNIEEEPOCHNOAHLKFCN As New FallbackLight, INJHJGJCOFFLIBFDECOKACCOAJLKIJOECJEC As New FallbackLight
    Private ReadOnly mLights As New Dictionary(Of ULong, JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK)
    Private mAmbient As New TV_4DVECTOR(0, 0, 0, 1), mLastId As ULong, mShader As TVShader

    Public Function MNJLNADNLGJJMPLOJFOHLKJPBFCLONMIKJNE() As Single
        Return mAmbient.x
    End Function
    Public Sub CFILPCIJMHNCIIMPPGOAOJMAMMNEAAEBNFHJ(ByVal level As Single)
        mAmbient = New TV_4DVECTOR(level, level, level, 1)
    End Sub
    Public Function PMFFIDKDLMKOFLHBNOHKMHKFJLBOOFNBBDAL() As TV_4DVECTOR
        Return mAmbient
    End Function

    ' New white point light, switched on (ids from 1), reaching one astronomical unit in centimetres.
    Public Function IFFHLBOBLIJOIPBDDALGINDMKKCBMCJNNFAF() As JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK
        mLastId += 1UL
        Dim lamp As New JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK(mLastId)
        lamp.NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN = New TV_3DVECTOR(0, 100, 0)
        lamp.OMKOOMLJDNCLNNDPOBAHOOBAINJNHFBKNPOA = New TV_4DVECTOR(1, 1, 1, 1) : lamp.ADOMOBBFHKOLJJPELAMBMBNBACAIAJHBOKIL = lamp.OMKOOMLJDNCLNNDPOBAHOOBAINJNHFBKNPOA
        lamp.LDIOFJBBGGGOIEMPEONOHDOFECIGAEJDJBJP = 1.49597870691E+13F
        lamp.MJFNBFHLIMFDMLDOFAGCFILBICEBGLBOIGKN = 1 : lamp.MHEJGDKHAEPGELGGNHHKKFDKMAPNOGJAKJPH = True
        mLights.Add(mLastId, lamp)
        Return lamp
    End Function
    Public Sub FOGBGKCKPFBDOMOAPCLJCEIMDDALICHIDKHG(ByVal light As JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK)
        If light IsNot Nothing Then mLights.Remove(light.INHNAONBMGCFAJCBHGADCCGEDLJHDOIEEGFE)
    End Sub
    ' Lights whose range reaches the point (strictly inside).
    Public Function DABPOGFHGCCDDCEHMEOEOHPGDBHOKFOODIME(ByVal point As TV_3DVECTOR) As List(Of JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK)
        Dim found As New List(Of JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK)
        For Each lamp As JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK In mLights.Values
            Dim d As TV_3DVECTOR = lamp.NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN - point
            If Math.Sqrt(CDbl(d.x) * d.x + CDbl(d.y) * d.y + CDbl(d.z) * d.z) < lamp.LDIOFJBBGGGOIEMPEONOHDOFECIGAEJDJBJP Then found.Add(lamp)
        Next
        Return found
    End Function
    Private Function ActiveCount() As Integer
        Dim n As Integer
        For Each lamp As JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK In mLights.Values
            If lamp.OKPGKOFFDHEOPKLDJOCNFJPMDJPGEIJEKAEI > 0 Then n += 1
        Next
        Return n
    End Function
    ' True when the fallback sun is wanted and no light shines.
    Public Function GCOEEMKLOPDKAEMJINGLEODDJADHIKBBHBII() As Boolean
        Return PEBHGGKLEPGKCBJLLDGLELILOPEADFNLHMLK AndAlso ActiveCount() = 0
    End Function
    ' Screen light follows the lights: off while none shines, on otherwise (only with the fallback sun option).
    Public Sub ONJDPDLLCHDOOPMOCFKGOHCJPBHJIGFKGKLP()
        If Not PEBHGGKLEPGKCBJLLDGLELILOPEADFNLHMLK Then Return
        If ActiveCount() = 0 Then JIEBGMGBBBHCPGCAOKNIEEEPOCHNOAHLKFCN.MCELMKBHPGJHAGFCODJGDDPIGBLLBPJLBDBO() Else JIEBGMGBBBHCPGCAOKNIEEEPOCHNOAHLKFCN.IMCIAMDPGNCBAKHJLGIAFNDEKMFOMIGMIJKC()
    End Sub
    ' Per frame: light fades, then while the fallback fade moves every light is scaled by it.
    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        For Each lamp As JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK In mLights.Values
            lamp.BOCDEENMGLFJOEELFJCNKOAIICNONJNNOFLD()
        Next
        AJLNPAIBEJHKONLNGOMGMICAGMIHBJLFJDKA.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Dim a As Single = AJLNPAIBEJHKONLNGOMGMICAGMIHBJLFJDKA.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        If a = 1 Then Return
        For Each lamp As JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK In mLights.Values
            lamp.ADBGPPIAFCANMKEHFGBHBMADFBGHNJNNIIIB(a)
        Next
    End Sub
    ' Engine lights rebuilt: all removed, body meshes lose the light shader; without shader lighting a fallback light
    ' is made when none is left.
    Public Sub AMAGBECHKJFFIEMODIOGEIIGOEGKJMGPJEJJ()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1060) Then Return
        Dim le As TVLightEngine = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DEDNAEJCENJPFPFAOBFFPDJJIFEPLLGIMMAL
        le.DeleteAllLights()
        le.SetGlobalAmbient(0, 0, 0)
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            Dim m As TVMesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF())
            If m IsNot Nothing Then m.SetShader(Nothing)
        Next
        If GPIKECDMJLKDGNOOHDGLMKMLCKOJLKFPNIOJ Then Return
        le.SetSpecularLighting(True)
        If le.GetActiveCount() = 0 Then le.EnableLight(le.CreatePointLight(New TV_3DVECTOR(100000, 0, 0), 0.8F, 0.8F, 0.8F, 200000), True)
    End Sub
    ' A body mesh drawn with shader lighting gets the light shader (made on first use).
    Public Sub ONONDIDGAKOAMCGPLBAJEGKNMPAAKIGACMEO(ByVal mesh As TVMesh, ByVal fade As Single)
        If mesh Is Nothing OrElse Not GPIKECDMJLKDGNOOHDGLMKMLCKOJLKFPNIOJ OrElse fade <= 0 Then Return
        If mShader Is Nothing Then mShader = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateShader()
        mesh.SetShader(mShader)
    End Sub
End Class

' Fallback light (screen or system): switched on and off.
Public Class FallbackLight
    Public Active As Boolean
    Public Sub IMCIAMDPGNCBAKHJLGIAFNDEKMFOMIGMIJKC()
        Active = True
    End Sub
    Public Sub MCELMKBHPGJHAGFCODJGDDPIGBLLBPJLBDBO()
        Active = False
    End Sub
End Class

Partial Public Class AMMPJBELNFIDEMPEIEKNDHFAFICHINNEDJCP
    Public Sub New(ByVal id As ULong)
        FCOGGDKKACJELFFGOINKLHADFHAPAFKCGEDN = id
    End Sub
    Public Sub KDFNGPINJJLHMONHHPHOCEPMIELJJJFIKNEG(ByVal position As TV_3DVECTOR)
        NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN = position
    End Sub
End Class
End Namespace
