Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' Texture loading: a strip texture the interface asks for by name is made and loaded once.
' Lights: a star's light made with the star, following it in the body's per-frame update, switched
' off and on as the object panel's light section does, and fading out on the simulation clock.
<Collection("Program globals")>
Public Class LightsAndStripTextureTests
    Private ReadOnly Star As Body

    Public Sub New()
        NewWorld(0.5)
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN = New SceneLights
        Global.AppState.MaterialFactory = New UniverseSandbox.MaterialManager
        ' A planet heavy enough to be promoted to a star in its update (as RingsAndLayersTests makes one).
        Star = AddBody(30000, 1, New V(0, 0, 0))
        Star.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        Star.FPNLBGEPGLMENFENCOCNCJIJGMFFFIIPFFKD()
    End Sub

    Private ReadOnly Property Light As CIBCGKFHHEFIMOBPIDDIJGEOLOBBNGOEAAJC
        Get
            Return Star.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.DJCIFLAOFDFIHJLFJPOGDAMHBEFNGOHLGNPJ()
        End Get
    End Property

    ' With the fallback-sun option on, the scene wants its fallback sun only while no light shines.
    Private Shared Function Dark() As Boolean
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.PEBHGGKLEPGKCBJLLDGLELILOPEADFNLHMLK = True
        Return G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.GCOEEMKLOPDKAEMJINGLEODDJADHIKBBHBII()
    End Function

    ' Lights: the promoted star's light is on and shines where the star is; the body's per-frame layer
    ' update moves it with the star; the light section's off switch takes it out of the scene (the scene falls back to
    ' its fallback sun), on puts one back.
    <Fact> Public Sub StarLightFollowsTheStarAndSwitchesOffAndOn()
        Assert.True(Light.KCODDKKGHMNOJPLHNBIJOJFFAKBIOLGJEOEC())
        Star.Position = New V(3.0E+13, 0, 0)
        Star.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(Star)
        Assert.Equal(Star.NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN().x, Light.BJOMBGFBNIEIPJLJAAGILFMOAKBPEDCBAKLD.NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN.x)
        Assert.False(Dark())
        Light.IHFPBDCKIINFNAADECNFLKMIEEKDPOBCEIPM(False)
        Assert.False(Light.KCODDKKGHMNOJPLHNBIJOJFFAKBIOLGJEOEC())
        Assert.True(Dark())
        Light.IHFPBDCKIINFNAADECNFLKMIEEKDPOBCEIPM(True)
        Assert.True(Light.KCODDKKGHMNOJPLHNBIJOJFFAKBIOLGJEOEC())
        Assert.False(Dark())
    End Sub

    ' The fade rule (a collision's flash light fades so): a light fading over 2 s of simulated time (0.5 s a step) is scaled linearly from 1 to 0 by
    ' the scene's per-frame light pass and goes off at 0; the star's own update then ends a star whose light is out.
    <Theory>
    <InlineData(1, 0.75F, True)>
    <InlineData(3, 0.25F, True)>
    <InlineData(5, 0F, False)>
    Public Sub LightFadesOnTheSimulationClock(steps As Integer, intensity As Single, lit As Boolean)
        Dim lamp = Light.BJOMBGFBNIEIPJLJAAGILFMOAKBPEDCBAKLD
        lamp.EBIAFJDICNNFLJBECDJHKOCFICOIOJEPBLNL(2.0)
        For i = 1 To steps
            G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Update(False)
            G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Next
        Assert.Equal(intensity, lamp.OKPGKOFFDHEOPKLDJOCNFJPMDJPGEIJEKAEI, 4)
        Assert.Equal(lit, Light.KCODDKKGHMNOJPLHNBIJOJFFAKBIOLGJEOEC())
        Star.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(Star)
        Star.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.Equal(lit, G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, Star)))
    End Sub

    ' Texture loading: the slider's strip texture (made by name as the slider control asks for it) is drawn and
    ' loaded once under its name, 100 x 20 with its strip in the middle rows; asked for again, the loaded one stays.
    <Fact> Public Sub StripTextureIsMadeOnceUnderItsName()
        Global.AppState.TextureFactory = New MTV3D65.TVTextureFactory
        Dim textures = G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
        Dim id = PBBBMGIJGJDPJGAFEEKHBIIIFHKPLHANGBOF.NPPFCDIBLHNLFPFEFIGGMMCGAKFPLLMINGDF("red")
        Assert.Equal(id, textures.GetTextureByName("red"))
        Assert.Equal({100, 20}, {textures.GetTextureInfo(id).Width, textures.GetTextureInfo(id).Height})
        Assert.NotEqual(0, textures.GetPixel(id, 50, 9) >> 24)
        Assert.Equal(0, textures.GetPixel(id, 50, 2) >> 24 And 255)
        Assert.Equal(0, PBBBMGIJGJDPJGAFEEKHBIIIFHKPLHANGBOF.NPPFCDIBLHNLFPFEFIGGMMCGAKFPLLMINGDF("red"))
        Assert.Equal(id, textures.GetTextureByName("red"))
    End Sub
End Class
