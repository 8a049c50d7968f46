Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' Gravity, collisions and bodies as the per-frame tick runs them: the simulation's frame step (ELBCLP…)
' and then the step applied to every body (CAIPKF…), on the globals the start makes
' (Splash.Start: the log; Startup.State: the simulation and the world).
<Collection("Program globals")>
Public Class FrameTickTests
    ' The start's globals: the log, the scene (each new body gets its mesh there), maths, the main
    ' module's frame objects and camera, the settings, the world with its clock step, and the simulation.
    Private Shared Function Sim(timeStep As Double) As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        Return NewWorld(timeStep)
    End Function

    ' One frame as the tick runs it while time goes on.
    Private Shared Sub Frame(s As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN)
        s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
    End Sub

    ' Frames of the tick carry a light moon around a unit mass (G = 1, r = 1) on its
    ' circle, with either integrator.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub FramesMoveTheBodiesUnderGravity(rk4 As Boolean)
        Dim s = Sim(0.001)
        AddBody(1, 0.01, New V(0, 0, 0), New V(0, 0, 0))
        AddBody(0, 0.01, New V(1, 0, 0), New V(0, 0, 1))
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.CEPNHLPKFCBBEOLEAEBKKACHDPKHOCKDBGEM = rk4
        For n = 1 To 500
            Frame(s)
        Next
        Dim moon = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2).Position
        Assert.Equal(Math.Cos(0.5), moon.X, 2)
        Assert.Equal(Math.Sin(0.5), moon.Z, 2)
        Assert.Equal(1.0, moon.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI(), 2)
    End Sub

    ' Two touching bodies merge in the frame, with either integrator: the heavier keeps
    ' the total mass and momentum and the volume of both; the lighter leaves the simulation.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub TouchingBodiesMerge(rk4 As Boolean)
        Dim s = Sim(0.000001)
        AddBody(3, 1, New V(0, 0, 0), New V(1, 0, 0))
        AddBody(1, 1, New V(1.5, 0, 0), New V(-3, 0, 0))
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.CEPNHLPKFCBBEOLEAEBKKACHDPKHOCKDBGEM = rk4
        Frame(s)
        Dim a = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1), b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2)
        Assert.False(b.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
        Assert.Equal(4.0, a.Mass)
        Assert.Equal(0.0, a.Velocity.X, 3)
        Assert.Equal(2.0 ^ (1 / 3.0), a.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, 9)
    End Sub

    ' The collision-effects setting decides whether an impact leaves an explosion; the
    ' bodies merge either way.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ImpactExplodesWhenTheSettingIsOn(explosions As Boolean)
        Dim s = Sim(0.000001)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GJNPNCIINFDKLLMEAEEPKDHBHCNCMOIBPODA = explosions
        AddBody(3, 1, New V(0, 0, 0), New V(0, 0, 0))
        AddBody(1, 1, New V(1.5, 0, 0), New V(-100, 0, 0))
        Frame(s)
        Assert.Equal(4.0, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass)
        Dim live = G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL.Count(Function(e) e IsNot Nothing AndAlso e.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        Assert.Equal(If(explosions, 1, 0), live)
        ' Clearing the explosions (the delete-explosions command's work) removes them.
        s.JELMOPLJCGKNJKGDLDNCIAEDEBFEABOGGFJP()
        Assert.DoesNotContain(G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL, Function(e) e IsNot Nothing AndAlso e.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
    End Sub

    ' Collision rules: bodies apart, a pair without the collide flag and the repulsion option
    ' leave both bodies in the simulation; passing-through bodies keep their masses.
    <Theory>
    <InlineData(3.0, True, False)>
    <InlineData(1.5, False, False)>
    <InlineData(1.5, True, True)>
    Public Sub NoMergeWithoutContact(distance As Double, collide As Boolean, repulsion As Boolean)
        Dim s = Sim(0.000001)
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PDOHOOABCIPNNNGNIBEDMEHIEMLLLHPEBDKI = repulsion
        AddBody(3, 1, New V(0, 0, 0), New V(0, 0, 0))
        AddBody(1, 1, New V(distance, 0, 0), New V(0, 0, 0)).IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG = collide
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG = collide
        Frame(s)
        Assert.True(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
        Assert.Equal(3.0, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass)
    End Sub

    ' Auto-spawns: with the automatic system on, a frame makes sure there is a central
    ' body (the heaviest, as the statistics pass records it) and adds one more body around it.
    <Fact> Public Sub AutomaticSystemSpawnsABodyEachFrame()
        Dim s = Sim(1)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DAFFKAMFPDGDMEJPGDKCDGGJHGLELLKAMGCJ = True
        Frame(s)
        s.IAMLMLDMMCEHBIHMLDLJPFJBDAKLFLIIDBLN()
        Dim b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
        Dim central = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI
        Assert.Equal(If(b(2).Mass > 1, 2, 1), central)
        Frame(s)
        b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
        Assert.Equal(3, b.Count(Function(x) x IsNot Nothing AndAlso x.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ))
        Assert.Equal(1.0, b(1).Mass)
        ' In a disc around the centre: up to 2 AU out, and up to half that above or below.
        For Each p In {(2, 1), (3, central)}
            Dim d = b(p.Item1).Position - b(p.Item2).Position
            Assert.InRange(Math.Sqrt(d.X * d.X + d.Z * d.Z), 0, 2 * 1495978706.91)
            Assert.InRange(Math.Abs(d.Y), 0, 1495978706.91)
        Next
    End Sub

    ' The object panel's buttons on the selection: "orbit the parent" puts the selected
    ' moon on a circular orbit around the body that pulls it hardest, "stop" halts it.
    <Fact> Public Sub SelectedBodyOrbitsItsParentAndStops()
        Dim s = Sim(0.001)
        AddBody(4, 0.1, New V(0, 0, 0), New V(0, 0, 0))
        AddBody(0.001, 0.01, New V(1, 0, 0), New V(0, 0, 0))
        AddBody(0.001, 0.01, New V(100, 0, 0), New V(0, 0, 0))
        Dim selection = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF
        selection.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP({2})
        s.DEGDEMIDFJNJOLLOFJKDANDDBNNDBBDLKOED(selection.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
        Dim moon = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2)
        Assert.InRange(moon.Velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI(), 1.998, 2.002)
        Assert.Equal(0.0, moon.Velocity.X, 9)
        Assert.Equal(0.0, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(3).Velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        s.FIBLPMBEKMPDFHBBCJKGOBMCKFGOJLMJCLOH(selection.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB(), 0.0)
        Assert.Equal(0.0, moon.Velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
    End Sub

    ' Fragmenting: the object panel's "to dust" turns the selected body into a cloud of
    ' 1000 x the dust setting particles, and the body leaves the simulation.
    <Fact> Public Sub BodyTurnsIntoDust()
        Dim s = Sim(0.001)
        G.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND = New DustGroup(0) {}
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC = 0.25F
        AddBody(1, 0.1, New V(5, 0, 0), New V(0, 1, 0))
        s.MFMCCOPFIEPAEOHLLMBMKBJNJAEDIDBNIPJM(1)
        Assert.False(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
        Assert.Equal(250, G.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(1).FFGLIOPDNPKDGLIKFNDLDPFNJNMPNLACGDNG())
    End Sub

    ' Star demotion in the body's update: a star that has lost mass below about 0.09 solar
    ' masses becomes a planet again; a planet that light stays one.
    <Theory>
    <InlineData(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.STAR, Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET)>
    <InlineData(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET, Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET)>
    Public Sub LightStarBecomesAPlanet(kind As Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK, expected As Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK)
        Sim(0.001)
        Dim b = AddBody(29000, 1, New V(0, 0, 0), New V(0, 0, 0))
        b.Type = kind
        b.FPNLBGEPGLMENFENCOCNCJIJGMFFFIIPFFKD()
        Assert.Equal(expected, b.Type)
    End Sub
End Class
