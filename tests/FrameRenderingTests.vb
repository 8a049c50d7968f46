Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body
Imports Mode = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM

' Rendering: the renderer's frame in mono and stereo, a star's glow billboard and its halo
' marker in the body's per-frame display update, and the particle mesh an impact leaves.
<Collection("Program globals")>
Public Class FrameRenderingTests
    Public Sub New()
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO = New MTV3D65.TVTextureFactory
        G.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF = Nothing
        NewWorld()
        GetType(ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO).GetField("screenText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, New MTV3D65.TVScreen2DText)
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN = New SceneLights
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New FrameRenderer
        G.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP = New MTV3D65.TVEngine
        G.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH = New MTV3D65.TVScreen2DImmediate
        G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP = New CameraScript
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP}
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL = 1
        G.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        Global.AppState.MaterialFactory = New UniverseSandbox.MaterialManager
    End Sub

    Private Shared Function Add(mass As Double, radius As Double, position As V) As Body
        Dim b = AddBody(mass, radius, position)
        b.Density = 1
        Return b
    End Function

    Private Shared Function Field(owner As Object, name As String) As Object
        Return owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner)
    End Function

    Private Shared Function Camera() As MTV3D65.TV_3DVECTOR
        Return G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetPosition()
    End Function

    ' Frame rendering: the renderer's frame (the main loop's draw, after the frame step has taken the window's
    ' resize request) with stereo output off makes no eye surfaces; in a composite stereo mode (anaglyph) it fills both
    ' eye surfaces, made at the screen's width, and leaves the camera where it was. Its scene pass draws each eye with the
    ' camera half the eye separation to one side and then to the other (the second eye last); swapped eyes swap the sides.
    ' (A selected body has its highlight ring drawn in each frame's overlay pass.)
    <Fact> Public Sub StereoFrameDrawsEachEyeFromItsSide()
        Dim renderer = G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA, stereo = G.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE, cam = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        cam.LFNHLCIIAJAHLBNOEOHIJHEFJJKPMGFNKDAN(New V(0, 0, 100), New V(0, 0, 0))
        cam.CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE(True)
        Dim mono = Camera(), sides As New List(Of MTV3D65.TV_3DVECTOR)
        G.LCDJPDMFGMMGJBCFEHJLOIOJEFOPMOJJNFPD = Nothing : G.GHCHFJHBCNMGNBEKGFCFKBOAAAKNKABMLNLO = Nothing
        Add(1, 1, New V(0, 0, 0))
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(New Integer() {1})
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.NFNDFFOEMEDPKOOMHHCPEEFGKCBILENHAOKB = True
        Using window As New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
            G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = window
            For Each on3D In {False, True}
                If on3D Then
                    ' The 3D check box's command (KENCAK…, reached by name), then the options popup's mode.
                    GetType(G).Assembly.GetType("NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC").GetMethod("EDFJMMPBAMJPDGFPOHDJACHIDEAFFBBNAOOP").Invoke(Nothing, Nothing)
                    stereo.PJJKHANPIACGLJJJAAEJIKOFLHAIKJNIOLDK(Mode.Anaglyph)
                End If
                G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA = False
                renderer.AMMNBEDKLIOIPEGHKFEJIPMKNEIFHDIGEKFG()
                Assert.Equal(on3D, G.LCDJPDMFGMMGJBCFEHJLOIOJEFOPMOJJNFPD IsNot Nothing)
                Assert.Equal({mono.x, mono.z}, {Camera().x, Camera().z})
            Next
            G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Nothing
        End Using
        Dim width = G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB()
        Assert.Equal({width, width}, {G.LCDJPDMFGMMGJBCFEHJLOIOJEFOPMOJJNFPD.GetWidth(), G.GHCHFJHBCNMGNBEKGFCFKBOAAAKNKABMLNLO.GetWidth()})
        stereo.IEAMFIPACJHNCBLPBGGHCEOKJMHGCJHGBLLN = 2
        For Each swap In {False, True}
            stereo.PHHMALNKNBEJODHHIJDBLDPDOBDPAIIDKHKC = swap
            renderer.IHLJHGFGMJLELGHFBNDJBIAICOCKGCAPEHFN()
            sides.Add(Camera() - mono)
        Next
        stereo.FNKJCBFAKJJAJOIGGCPMICILODIMILNHPGFJ(False)
        Assert.Equal(1.0, Math.Sqrt(sides(0).x ^ 2 + sides(0).y ^ 2 + sides(0).z ^ 2), 3)
        Assert.Equal({-sides(0).x, -sides(0).y, -sides(0).z}, {sides(1).x, sides(1).y, sides(1).z})
    End Sub

    ' Particle-effect meshes: an impact's effects started (as the collision handling starts them, at the contact
    ' point on the heavier body) with the collision-effects setting on leave an effect whose mesh shows one particle at
    ' that point (in view coordinates), sized between a twentieth and two thirds of the host's radius.
    <Fact> Public Sub ImpactLeavesOneParticleAtThePoint()
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GJNPNCIINFDKLLMEAEEPKDHBHCNCMOIBPODA = True
        Add(3, 30, New V(0, 0, 0))
        Add(1, 1, New V(40, 0, 0)).Velocity = New V(-100, 0, 0)
        Dim sim = G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
        sim.KCELGADOLGGJHHPIMDIGLPGCGJFHNHAJLBNF(10.0, New V(30, 0, 0), 1.0, 1, 2)
        Dim effect = G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL.Single(Function(e) e IsNot Nothing AndAlso e.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        Dim mesh = CType(Field(effect, "m_Mesh"), MTV3D65.TVMiniMesh)
        Assert.True(mesh.IsMiniMeshEnabled(0))
        Assert.False(mesh.IsMiniMeshEnabled(1))
        Dim at = CType(Field(mesh, "mPos"), MTV3D65.TV_3DVECTOR())(0), point = sim.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(New V(30, 0, 0))
        Assert.Equal({point.x, point.y, point.z}, {at.x, at.y, at.z})
        Assert.InRange(CType(Field(mesh, "mScale"), MTV3D65.TV_3DVECTOR())(0).x, sim.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(1.5), sim.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(20.0))
    End Sub

    ' Billboards and markers: in the simulation's per-frame display update a star's glow billboard (its body's slot of
    ' the pool) is placed at the star and tinted with its colour, and its halo marker sits on the camera's side of the
    ' star, 1.4 times the star's shown size away from it.
    <Fact> Public Sub StarGlowBillboardAndHaloFollowTheStar()
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LFNHLCIIAJAHLBNOEOHIJHEFJJKPMGFNKDAN(New V(0, 0, 500), New V(0, 0, 0))
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE(True)
        Dim star = Add(30000, 1, New V(0, 0, 0))
        star.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        star.FPNLBGEPGLMENFENCOCNCJIJGMFFFIIPFFKD()
        star.Position = New V(50, 0, 0)
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
        Dim slot = Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, star), p = star.NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN()
        Dim glow = CType(Field(G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE, "miniMesh"), MTV3D65.TVMiniMesh)
        Dim at = CType(Field(glow, "mPos"), MTV3D65.TV_3DVECTOR())(slot)
        Assert.Equal({p.x, p.y, p.z}, {at.x, at.y, at.z})
        Assert.Equal(star.MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB.GetIntColor(), CType(Field(glow, "mColor"), Integer())(slot))
        Dim halo = G.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF.Last().GetPosition() - p, eye = Camera() - p
        Dim far = Math.Sqrt(halo.x ^ 2 + halo.y ^ 2 + halo.z ^ 2), eyeFar = Math.Sqrt(eye.x ^ 2 + eye.y ^ 2 + eye.z ^ 2)
        Assert.Equal(1.4 * star.HLAONANFLDGPAECNFOEALFPOPLNDBEDLMAHA, far, 3)
        Assert.Equal({Math.Round(eye.x / eyeFar, 4), Math.Round(eye.z / eyeFar, 4)}, {Math.Round(halo.x / far, 4), Math.Round(halo.z / far, 4)})
    End Sub
End Class
