Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

' Gravity steps and orbits, on the simulation object the start creates
' (Startup.State: BodiesState.Initialize) with its gravity factor set to 1, and the globals Splash.Start makes.
<Collection("Program globals")>
Public Class SimulationTests
    Private Shared Function Sim() As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN With {.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = 1}
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
    End Function

    ' Elements from two bodies: a body at periapsis (r = 1, v = 1.2 tilted 30 degrees out of the
    ' x-z plane, Y is up; mu = 1) has a = 1/(2 - 1.44), e = 0.44, periapsis a(1 - e) = 1, true and
    ' mean anomaly 0 and period 2 pi a^1.5.
    <Fact> Public Sub ElementsFromTwoBodies()
        Dim s = Sim()
        Dim vel As New V(0, 1.2 * Math.Sin(Math.PI / 6), 1.2 * Math.Cos(Math.PI / 6))
        Dim o = s.CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(New V(1, 0, 0), vel, New V(0, 0, 0), New V(0, 0, 0), 1, 0)
        Dim a = 1 / 0.56
        Assert.Equal(a, o.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, 9)
        Assert.Equal(0.44, o.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, 9)
        Assert.Equal(30.0, o.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL, 6)
        Assert.Equal(1.0, o.MCIECGMLHCEFNCDIGJBAFEEOPKJIAMDLDKEG, 9)
        Assert.Equal(a * 1.44, o.EJNENEIPPEKGBLKPMBCFAAEHJBALGIAMFNEJ, 9)
        Assert.Equal(0.0, o.BAPEFDOEPHPGPMGHDNEJOHBCNNMHLJICIPKC, 6)
        Assert.Equal(0.0, o.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI, 6)
        Assert.Equal(2 * Math.PI * a ^ 1.5, o.JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM, 9)
        ' The eccentricity-vector form gives the same orbit.
        Dim p = s.IDOLDHOPBPDEGGNHOCDPNBGFPCKKMHFOFOCE(New V(1, 0, 0), vel, New V(0, 0, 0), New V(0, 0, 0), 1, 0)
        Assert.Equal(a, p.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, 9)
        Assert.Equal(0.44, p.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, 9)
        Assert.Equal(30.0, p.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL, 6)
    End Sub

    ' Only the relative motion counts: moving both bodies together changes nothing.
    <Fact> Public Sub ElementsIgnoreACommonDrift()
        Dim s = Sim()
        Dim o = s.CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(New V(101, 5, 0), New V(3, 1.2, 0), New V(100, 5, 0), New V(3, 0, 0), 0.5, 0.5)
        Assert.Equal(1 / 0.56, o.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, 9)
        Assert.Equal(0.44, o.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, 9)
    End Sub

    ' Faster than escape speed the orbit is open: the semi-major axis turns negative.
    <Fact> Public Sub EscapeSpeedGivesAnOpenOrbit()
        Dim o = Sim().CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(New V(1, 0, 0), New V(0, 0, 2), New V(0, 0, 0), New V(0, 0, 0), 1, 0)
        Assert.Equal(-0.5, o.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, 9)
        Assert.True(o.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF > 1)
    End Sub

    ' Period from the semi-major axis and back, for any masses and G.
    <Theory>
    <InlineData(1.0, 1.0, 0.0, 1.0)>
    <InlineData(1.5E+11, 2.0E+30, 6.0E+24, 6.674E-11)>
    <InlineData(3.0, 0.25, 0.75, 2.0)>
    Public Sub PeriodAndSemiMajorAxisAreInverse(a As Double, m1 As Double, m2 As Double, g As Double)
        Dim s = Sim()
        s.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = g
        Dim t = s.JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM(a, m1, m2)
        Assert.Equal(2 * Math.PI * Math.Sqrt(a ^ 3 / (g * (m1 + m2))), t, 6)
        Assert.Equal(1.0, s.BABHHDMJCOIPOBHJNLKLOAEHDMENMCIDGPGI(t, m1, m2) / a, 9)
    End Sub

    ' Escape speed sqrt(2 G M / r) through the global module.
    <Fact> Public Sub EscapeSpeedFromMassAndDistance()
        Sim().BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = 2
        Assert.Equal(2.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEGJEBJDHJCBDIFOBFAICAGGJNOELDLIJNPF(4, 4), 12)
    End Sub
    ' Lagrange points of a light moon (mass ratio 1/1000) on a circular orbit of radius 1:
    ' L1 and L2 one Hill radius (1/3000)^(1/3) either side of it, L3 opposite, L4 and L5 at the
    ' corners of the equilateral triangles, ahead of and behind the moon.
    <Fact> Public Sub LagrangePointsOfTwoBodies()
        Dim s = Sim()
        Pair(New V(0, 0, 1))
        Dim p(5) As V
        For n = 1 To 5
            Dim bad As Boolean
            p(n) = s.HKNIBGHFONHDINCIBKCBAMJBALDDBOLPGINI(n, 1, 2, bad).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO
            Assert.False(bad)
        Next
        Dim hill = (1 / 3000.0) ^ (1 / 3.0)
        Assert.InRange(1 - p(1).X, hill * 0.9, hill * 1.1)
        Assert.InRange(p(2).X - 1, hill * 0.9, hill * 1.1)
        Assert.InRange(p(3).X, -1.01, -0.99)
        For Each i In {4, 5}
            Assert.Equal(0.5, p(i).X, 9)
            Assert.Equal(0.0, p(i).Y, 9)
            Assert.Equal(If(i = 4, 1, -1) * Math.Sqrt(3) / 2, p(i).Z, 9)
        Next
    End Sub

    ' A moon at rest has no orbit and two bodies at one place no separation: no point is found.
    <Fact> Public Sub LagrangePointsNeedMotionAndSeparation()
        Dim s = Sim()
        Dim bad As Boolean
        Pair(New V(0, 0, 0))
        s.HKNIBGHFONHDINCIBKCBAMJBALDDBOLPGINI(1, 1, 2, bad)
        Assert.True(bad)
        Pair(New V(0, 0, 1))
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2).Position = New V(0, 0, 0)
        bad = False
        s.HKNIBGHFONHDINCIBKCBAMJBALDDBOLPGINI(1, 1, 2, bad)
        Assert.True(bad)
    End Sub

    ' Bodies 1 (mass 1, at rest at the origin) and 2 (mass 1/1000 at x = 1 with the given velocity).
    Private Shared Sub Pair(moonVelocity As V)
        Dim b(2) As Body
        b(1) = New Body With {.Mass = 1}
        b(2) = New Body With {.Mass = 0.001, .Position = New V(1, 0, 0), .Velocity = moonVelocity}
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = b
    End Sub
    ' Gravity, whole-system RK4: a massless moon on a circular orbit (G = M = r = 1) is carried
    ' along the circle to fifth order in the step; the central body feels no pull from it.
    <Fact> Public Sub Rk4StepFollowsTheCircularOrbit()
        Dim s = Sim()
        Dim b = World(0.05)
        b(2).Mass = 0
        s.CCFGBGAKGCHDDMJDDFGIBICJNFDAPPFKFOIE()
        Dim pos = b(2).Position + b(2).PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA
        Dim vel = b(2).Velocity + b(2).BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG
        Assert.Equal(Math.Cos(0.05), pos.X, 8)
        Assert.Equal(Math.Sin(0.05), pos.Z, 8)
        Assert.Equal(-Math.Sin(0.05), vel.X, 8)
        Assert.Equal(Math.Cos(0.05), vel.Z, 8)
        Assert.Equal(0.0, b(1).BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG.X)
    End Sub
    ' Gravity, per-body step: the pull of the heavier body is summed (G M / r^2 toward it), the
    ' velocity step is acc dt and the position step (v + dv) dt; the heavier body is recorded.
    <Fact> Public Sub PerBodyStepAppliesThePull()
        Dim s = Sim()
        Dim b = World(0.01)
        b(2).Mass = 0
        s.MHLNIEPOCIGEEHHCFENHMCBIJFODMGFLBDJB(2)
        Dim dv = b(2).BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG, dp = b(2).PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA
        Assert.Equal(-0.01, dv.X, 12)
        Assert.Equal(0.0, dv.Z, 12)
        Assert.Equal(-0.0001, dp.X, 12)
        Assert.Equal(0.01, dp.Z, 12)
        Assert.Equal(1.0, b(2).Acceleration, 12)
        Assert.Equal(1, b(2).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP)
    End Sub
    ' Gravity, simple all-pairs step: the summed pull reaches the body the same way.
    <Fact> Public Sub SimpleStepAppliesThePull()
        Dim s = Sim()
        Dim b = World(0.01)
        b(2).Mass = 0
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NGOILHAIJIPAJOIOBGBBIGGCDAIDKCKMEKHE = True
        s.DCDFHLFFCINHHKMHPFHHLCKJNDHMJHGAKPFM(False)
        Assert.Equal(-0.01, b(2).BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG.X, 12)
        Assert.Equal(1.0, b(2).Acceleration, 12)
    End Sub

    ' Repulsion option: two equal touching bodies meeting head-on bounce and swap their speeds;
    ' moving apart they are left alone.
    <Theory>
    <InlineData(1.0, -1.0)>
    <InlineData(-1.0, 1.0)>
    Public Sub RepulsionBouncesTouchingBodies(v1 As Double, v2 As Double)
        Dim s = Sim()
        Dim b = World(0.01)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PDOHOOABCIPNNNGNIBEDMEHIEMLLLHPEBDKI = True
        b(2).Mass = 1
        b(2).Position = New V(0.1, 0, 0)
        b(1).Velocity = New V(v1, 0, 0)
        b(2).Velocity = New V(v2, 0, 0)
        For Each body In {b(1), b(2)}
            body.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = 0.1
            body.IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG = True
        Next
        s.MHLNIEPOCIGEEHHCFENHMCBIJFODMGFLBDJB(1)
        Assert.Equal(-1.0, b(1).Velocity.X, 12)
        Assert.Equal(1.0, b(2).Velocity.X, 12)
    End Sub

    ' The start's globals and a pair of active, attracting bodies, with the clock's step set.
    Private Shared Function World(timeStep As Double) As Body()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(timeStep)
        Pair(New V(0, 0, 1))
        Dim b = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
        For Each body In {b(1), b(2)}
            body.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
            body.AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM = True
        Next
        Return b
    End Function
    ' Circular-orbit velocity: a body one unit from the centre (G = 1) gets about sqrt(G M / r),
    ' square to the line of centres in the horizontal plane, plus the centre's own motion; the
    ' other overload turns the other way. With the MOND option a pull below 1.2e-10 becomes
    ' sqrt(G M 1.2e-10) / r, so the speed is (G M 1.2e-10)^(1/4); above it nothing changes.
    <Theory>
    <InlineData(False, 1.0, 1.0)>
    <InlineData(True, 1.0, 1.0)>
    <InlineData(False, 1.0E-12, 1.0E-06)>
    <InlineData(True, 1.0E-12, 3.30975091E-06)>
    Public Sub CircularOrbitVelocityAroundABody(mond As Boolean, mass As Double, speed As Double)
        Dim s = Sim()
        Dim b = World(0.01)
        b(1).Mass = mass
        b(1).Velocity = New V(0, 0.5, 0)
        ' The scene, engine maths and the helper-mesh slot the start and the body reset make.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = New MTV3D65.TVScene
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = New MTV3D65.TVMathLibrary
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI = New MTV3D65.TVMesh(0) {}
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KCBOIDFEPPKFKNPJMMCHFKPBOFHELJIOPEBB = mond
        s.PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL(2, 1)
        Dim v = b(2).Velocity - b(1).Velocity
        Assert.InRange(v.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() / speed, 0.999, 1.001)
        Assert.Equal(0.0, v.X / speed, 9)
        Assert.Equal(0.0, v.Y / speed, 9)
        s.LGKPENJHDJMHCMAOJFBJADLJILHMCMMIPMLJ(2, 1)
        Assert.Equal(-v.Z / speed, (b(2).Velocity - b(1).Velocity).Z / speed, 9)
    End Sub
    ' A body placed from elements (mu = 1) gives back the same elements when they are taken from
    ' its position and velocity.
    <Fact> Public Sub BodyPlacedFromElementsRoundTrips()
        Dim s = Sim()
        Dim e As New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH With {
            .PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = 2, .ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF = 0.3, .ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL = 20,
            .LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA = 40, .OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD = 60, .AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI = 30}
        Dim st = s.OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL(e, 1, 0)
        Dim o = s.CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(st.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, st.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI, New V(0, 0, 0), New V(0, 0, 0), 1, 0)
        Assert.Equal(2.0, o.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, 6)
        Assert.Equal(0.3, o.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, 6)
        Assert.Equal(20.0, o.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL, 4)
        Assert.Equal(40.0, o.LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA, 4)
        Assert.Equal(60.0, o.OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD, 4)
        Assert.Equal(30.0, o.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI, 4)
    End Sub
End Class
