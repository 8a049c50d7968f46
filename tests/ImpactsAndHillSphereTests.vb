Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body
Imports Layer = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA.LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB

' Collisions and orbits as the frame step and the overlay pass run them: the debris and the
' flash an impact leaves (read from the collision-effects settings), and the Hill-sphere ring a
' body's Hill-sphere layer draws around it.
<Collection("Program globals")>
Public Class ImpactsAndHillSphereTests
    ' The start's globals as RingsAndLayersTests makes them, with the scene lights, the dust groups, the renderer and the
    ' texture factory the bodies' display update reads (BodyKindsAndStatisticsTests and ImpactFadeTests start from them too).
    Friend Shared Function Sim(timeStep As Double) As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO = New MTV3D65.TVTextureFactory
        NewWorld(timeStep)
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN = New SceneLights
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New FrameRenderer
        G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP = New CameraScript
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP}
        Global.AppState.MaterialFactory = New UniverseSandbox.MaterialManager
        Return G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
    End Function

    Private Shared Function Field(owner As Object, name As String) As Object
        Return owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner)
    End Function

    ' A head-on impact at the given speed, one frame of the tick: unit bodies (masses 3 and 1,
    ' radius 1) touching at x = 1, the surface point of the heavier one.
    Private Shared Sub Impact(speed As Double, settings As Action(Of EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH))
        Dim s = Sim(0.000001)
        settings(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH)
        AddBody(3, 1, New V(0, 0, 0), New V(0, 0, 0))
        AddBody(1, 1, New V(1.5, 0, 0), New V(-speed, 0, 0))
        s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
    End Sub

    ' Debris after an impact. With the dust setting on, the impact leaves a cloud of debris
    ' at the point of contact, 10 to 165 particles as the impact speed goes from 100 to 3000,
    ' times the dust multiplier; with the setting off, none.
    <Theory>
    <InlineData(True, 6000.0, 1.0F, 165)>
    <InlineData(True, 6000.0, 0.2F, 33)>
    <InlineData(True, 1260.0, 1.0F, 72)>
    <InlineData(False, 6000.0, 1.0F, 0)>
    Public Sub ImpactLeavesDebrisWhenTheDustSettingIsOn(dust As Boolean, speed As Double, multiplier As Single, particles As Integer)
        Impact(speed, Sub(f)
                          f.ICAPHNPPBGJIKKKPMALKFNEDLBPAJEALLKCI = dust
                          f.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = multiplier
                      End Sub)
        Assert.Equal(4.0, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass)
        Dim groups = G.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.Where(Function(g) g IsNot Nothing AndAlso g.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ).ToArray()
        Assert.Equal(If(dust, 1, 0), groups.Length)
        If Not dust Then Return
        Assert.Equal(particles, Field(groups(0), "OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND"))
        For Each p In CType(Field(groups(0), "GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL"), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ()).Take(particles)
            Assert.InRange(VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, New V(1, 0, 0)), 0, 0.02)
        Next
    End Sub

    ' The flash after an impact. With the collision-light settings on (the light system and
    ' collision lights), an impact faster than 1000 leaves a flash where the bodies touched: a helper
    ' body moving with their common momentum, whose light reaches four times the two radii and fades
    ' out over 6000 s of simulated time; a slower impact leaves none. The flash sits between the
    ' centres, split in the ratio of the radii (the contact point of bodies that just touch).
    <Theory>
    <InlineData(6000.0, True)>
    <InlineData(900.0, False)>
    Public Sub FastImpactLeavesAFadingFlash(speed As Double, flash As Boolean)
        Impact(speed, Sub(f)
                          G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.PNELKGPKIPIIFNJMKLDFNGLALDIFHFOHGKHL = True
                          G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.GPIKECDMJLKDGNOOHDGLMKMLCKOJLKFPNIOJ = True
                      End Sub)
        Assert.Equal(If(flash, 3, 2), G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        If Not flash Then Return
        Dim helper = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(3)
        Assert.Equal(0.75, helper.Position.X, 2)
        Assert.Equal(-speed / 4, helper.Velocity.X, 2)
        Dim light = helper.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.DJCIFLAOFDFIHJLFJPOGDAMHBEFNGOHLGNPJ().BJOMBGFBNIEIPJLJAAGILFMOAKBPEDCBAKLD
        Assert.Equal(8.0, light.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)
        Assert.True(light.OJLKIPMJPDGEEBEDJLDBJLJDPEGIPNFAPDFI)
        Assert.Equal(6000.0, light.FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG - light.BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP)
        ' The next frame keeps it: the flash inside the merged body is no body to merge with.
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
        Assert.True(G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(3))
        Assert.Equal(4.0, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass)
    End Sub

    ' The Hill-sphere ring. A planet with its Hill-sphere layer (the object panel's Hill-sphere
    ' box adds it) gets, in the renderer's overlay pass, a ring around it whose radius is its Hill
    ' radius about the body that pulls it hardest, as the frame step finds it: d (m / 3M)^(1/3).
    <Fact> Public Sub OverlayPassRingsThePlanetAtItsHillRadius()
        Dim s = Sim(0.001)
        AddBody(1, 0.01, New V(0, 0, 0), New V(0, 0, 0))
        Dim planet = AddBody(0.001, 0.001, New V(2, 0, 0), New V(0, 0, 0.7))
        planet.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Layer.Ground)
        s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.IHJOLAKJLCDBPELLGIJCMMJPMHMMLONKEELJ()
        Dim rings = CType(Field(G.FLNOAEFMLPLNHDNBGFMJAIHJEACCMPNKGBKD, "mRings"), List(Of Tuple(Of V, Double, Integer, Integer)))
        Dim ring = rings.Single()
        Assert.Equal(planet.Position, ring.Item1)
        Assert.Equal(planet.Position.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() * (0.001 / 3) ^ (1 / 3.0), ring.Item2, 6)
    End Sub
End Class
