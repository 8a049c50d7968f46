Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body
Imports Layer = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA.LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB

' Bodies, from where the user triggers them or the frame step runs them: star
' promotion in the body's update, the object panel's ring section (rings and particle clouds), the
' overlay toggles (body layers), the frame step's dust pass, and the speed-scaling commands.
<Collection("Program globals")>
Public Class RingsAndLayersTests
    ' The start's globals as FrameTickTests makes them, with the interface for status
    ' lines, the glow billboards and the material manager the start sets up.
    Private Shared Function Sim(timeStep As Double) As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        NewWorld(timeStep)
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        Global.AppState.MaterialFactory = New UniverseSandbox.MaterialManager
        Return G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
    End Function

    ' Star promotion in the body's update: a planet that has gained more than about 0.09
    ' solar masses becomes a star with its glow billboard and glow layer (kind 4, the clouds kind);
    ' losing the mass again makes it a planet and takes the layer away.
    <Fact> Public Sub HeavyPlanetBecomesAStarAndBack()
        Sim(0.001)
        Dim b = AddBody(30000, 1, New V(0, 0, 0))
        b.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        b.FPNLBGEPGLMENFENCOCNCJIJGMFFFIIPFFKD()
        Assert.Equal(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.STAR, b.Type)
        Dim glow = CType(Field(G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE, "miniMesh"), MTV3D65.TVMiniMesh)
        Assert.True(glow.IsMiniMeshEnabled(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, b)))
        Assert.True(b.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.KOGOLJMLPBKCCNFNHCGFELODLILFOLAKOEAO(Layer.Clouds))
        Assert.NotNull(b.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.DJCIFLAOFDFIHJLFJPOGDAMHBEFNGOHLGNPJ())
        b.Mass = 20000
        b.FPNLBGEPGLMENFENCOCNCJIJGMFFFIIPFFKD()
        Assert.Equal(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET, b.Type)
        Assert.False(b.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.KOGOLJMLPBKCCNFNHCGFELODLILFOLAKOEAO(Layer.Clouds))
    End Sub

    ' A command of the program's command module (a Friend module, reached by name as SimulationControlsTests does).
    Private Shared Sub Command(name As String)
        GetType(G).Assembly.GetType("NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC").GetMethod(name).Invoke(Nothing, Nothing)
    End Sub

    Private Shared Function Field(owner As Object, name As String) As Object
        Return owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner)
    End Function

    ' Rings: on the object panel's ring section the user types inner and outer distance and
    ' a count for the selected planet and presses "make": a group of particles owned by the planet
    ' circles it between the two distances; "delete" frees the planet's groups.
    <Fact> Public Sub RingPanelMakesARingAroundTheBodyAndDeletesIt()
        Sim(0.001)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = 1
        Squid.GUI.Renderer = New Gui.SquidRenderer
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP}
        Dim planet = AddBody(1, 1, New V(5, 0, 0))
        Dim tab As New ObjectPropertiesTab
        tab.BodyIndex = Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, planet)
        Dim ring = tab.Section15
        CType(Field(ring, "_txtInner"), AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL).EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL("2")
        CType(Field(ring, "_txtOuter"), AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL).EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL("3")
        CType(Field(ring, "_txtParticleCount"), AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL).EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL("50")
        ring.CreateSystem()
        Dim groups = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND
        Dim slot = groups.GPFJFJDBICMPAFPMKBFKHDJNKONNPJPLALCB(tab.BodyIndex)
        Assert.NotEqual(-99, slot)
        Dim ringGroup = groups.LGILDNJGMNIMDOGBPBHIOAAGFGDDDLLFKOBK(slot)
        Assert.Equal(50, Field(ringGroup, "OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND"))
        Dim particles = CType(Field(ringGroup, "GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL"), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())
        For i = 0 To 49
            Dim d = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(particles(i).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, planet.Position)
            Assert.InRange(d, 2 - 0.000001, 3 + 0.000001)
        Next
        groups.CNKLMAMBFLHJDJOGAIBMMBHMNINNPCKNNCOH(tab.BodyIndex)
        Assert.Equal(-99, groups.GPFJFJDBICMPAFPMKBFKHDJNKONNPJPLALCB(tab.BodyIndex))
    End Sub

    ' Scale speeds: the stop-everything command scales every body's speed and every ring
    ' particle's speed by zero.
    <Fact> Public Sub StopCommandHaltsBodiesAndRingParticles()
        Sim(0.001)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = 1
        Dim sun = AddBody(1, 0.1, New V(0, 0, 0))
        sun.Velocity = New V(0, 0, 1)
        Dim planet = AddBody(0.001, 0.01, New V(1, 0, 0))
        planet.Velocity = New V(0, 0, 1)
        Dim ringGroup = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG()
        ringGroup.GEMDHDIMNPGIJBOOJHCPDNGLGIADFPMCKDMC(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, sun), "", 0.3, 0.5, 20)
        Command("PHPPFIPNEENGCIGPDAMEENNHACDNIIHGBGLH")
        Assert.Equal(0.0, sun.Velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        Assert.Equal(0.0, planet.Velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        For Each p In CType(Field(ringGroup, "GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL"), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())
            Assert.Equal(0.0, p.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        Next
    End Sub

    ' Particle clouds: "make" on the ring section while Ctrl is held fills a cube of
    ' particles (the count's cube root per side), while Shift is held a square grid (its square
    ' root per side); the cloud moves with the body.
    <Theory>
    <InlineData(True, 1000)>
    <InlineData(False, 1024)>
    Public Sub RingPanelWithCtrlOrShiftMakesACloud(ctrl As Boolean, particles As Integer)
        Sim(0.001)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = 1
        Squid.GUI.Renderer = New Gui.SquidRenderer
        Dim keys As New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP With {.MAIPOGOCCLDGAPDLBIFDPOJKEIHBPHEBDGOG = ctrl, .CAHDDHJLNFLHEKAFPCLNOJGMONIPHFNLMLCD = Not ctrl}
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = keys}
        Dim planet = AddBody(1, 1, New V(5, 0, 0))
        planet.Velocity = New V(0, 0, 2)
        Dim tab As New ObjectPropertiesTab
        tab.BodyIndex = Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, planet)
        CType(Field(tab.Section15, "_txtParticleCount"), AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL).EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL("1000")
        tab.Section15.CreateSystem()
        Dim groups = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND
        Dim cloud = groups.LGILDNJGMNIMDOGBPBHIOAAGFGDDDLLFKOBK(groups.GPFJFJDBICMPAFPMKBFKHDJNKONNPJPLALCB(tab.BodyIndex))
        Assert.Equal(particles, Field(cloud, "OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND"))
        Dim p = CType(Field(cloud, "GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL"), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())(particles - 1)
        Assert.Equal(2.0, p.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.Z)
    End Sub

    ' The object panel's overlay section for a new planet, as the tab hands it the body.
    Private Shared Function OverlaySection() As LPFADPBLOAPAOEGHOLGKGAKMHMKEBAPKKLCK
        Sim(0.001)
        Squid.GUI.Renderer = New Gui.SquidRenderer
        Dim planet = AddBody(1, 1, New V(0, 0, 0))
        Dim tab As New ObjectPropertiesTab
        tab.BodyIndex = Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, planet)
        Return tab.Section13
    End Function

    Private Shared Function Layers(section As LPFADPBLOAPAOEGHOLGKGAKMHMKEBAPKKLCK) As DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA
        Return G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(section.BodyIndex).JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN
    End Function

    ' Body layers: ticking "Roche limit" on the object panel gives the body its Roche-limit
    ' layer, which keeps the satellite density typed into the panel (3 until then) once the user
    ' leaves the box.
    <Fact> Public Sub RocheLimitToggleAddsTheLayerThatKeepsTheDensity()
        Dim section = OverlaySection()
        section.RocheLimit.POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(True)
        Dim roche = Layers(section).IBEOAPBDIJOGLPFDOHONKMMAHPCNDLIJCHOC()
        Assert.Equal(3.0, roche.FAABHLMIDFKMOFFEJOLCDOKMNKAFLBOGMLKB)
        ' The user clicks into the density box, types and leaves it.
        Dim desktop As New Squid.Desktop
        desktop.Controls.Add(section)
        Dim text = CType(Field(section.txtDensity, "__TextBOX"), Squid.TextBox)
        text.Focus()
        section.txtDensity.EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL("5.5")
        desktop.FocusedControl = Nothing
        Assert.Equal(5.5, roche.FAABHLMIDFKMOFFEJOLCDOKMNKAFLBOGMLKB)
        section.RocheLimit.POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(False)
        Assert.False(Layers(section).KOGOLJMLPBKCCNFNHCGFELODLILFOLAKOEAO(Layer.RocheLimit))
    End Sub

    ' Rings in motion: the frame step's dust pass moves a ring's particles on their orbits
    ' around the planet (pulled by it, moved by their speed), staying between the ring's edges.
    <Fact> Public Sub FramesCarryTheRingAroundThePlanet()
        Dim s = Sim(0.01)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = 1
        Dim planet = AddBody(1, 0.1, New V(0, 0, 0))
        Dim ringGroup = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG()
        ringGroup.GEMDHDIMNPGIJBOOJHCPDNGLGIADFPMCKDMC(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, planet), "", 2, 3, 20)
        Dim p = CType(Field(ringGroup, "GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL"), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())(0)
        Dim start = p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO
        For f = 1 To 200
            s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        Next
        Assert.InRange(VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, start), 0.5, 6.0)
        Assert.InRange(VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, planet.Position), 1.95, 3.05)
    End Sub

    ' Scale speeds on the selection: the system section's "reverse" and "zero" buttons scale the
    ' selected body's speed and its ring's particle speeds by -1 or 0; other bodies keep theirs.
    <Theory>
    <InlineData("ReveseAll_Click", -1.0)>
    <InlineData("ZeroAll_Click", 0.0)>
    Public Sub SystemButtonsScaleTheSelectionAndItsRing(button As String, factor As Double)
        Sim(0.001)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = 1
        Squid.GUI.Renderer = New Gui.SquidRenderer
        Dim planet = AddBody(1, 0.1, New V(0, 0, 0))
        planet.Velocity = New V(0, 0, 1)
        Dim other = AddBody(1, 0.1, New V(50, 0, 0))
        other.Velocity = New V(0, 0, 1)
        Dim index = Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, planet)
        Dim ringGroup = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG()
        ringGroup.GEMDHDIMNPGIJBOOJHCPDNGLGIADFPMCKDMC(index, "", 0.3, 0.5, 10)
        Dim p = CType(Field(ringGroup, "GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL"), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())(0)
        Dim before = p.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP({index})
        Dim section = New ObjectPropertiesTab().Section3
        section.GetType().GetMethod(button, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(section, {Nothing})
        Assert.Equal(factor, planet.Velocity.Z)
        Assert.Equal(factor * before.Z, p.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.Z, 9)
        Assert.Equal(1.0, other.Velocity.Z)
    End Sub
End Class
