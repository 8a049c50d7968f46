Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' Impact effects over the frames that follow the impact, as the frame step runs them.
<Collection("Program globals")>
Public Class ImpactFadeTests
    Private Shared Function Sim(timeStep As Double) As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        Return ImpactsAndHillSphereTests.Sim(timeStep)
    End Function

    ' A running frame as the frame step runs it: the simulation step, the bodies' step, the display
    ' pass, then the world's pass that moves the clock on.
    Private Shared Sub Frame(s As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN)
        s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
        s.CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE()
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
    End Sub

    ' An impact's effect lives on after the impact. With the collision-effects setting on, the
    ' impact's particle fades frame by frame as simulated time passes (it lasts 4e7 to 1e8 s), and
    ' the effect ends on the first frame past 1e8 s.
    <Fact> Public Sub ImpactEffectFadesAndEndsOverFrames()
        Dim s = Sim(0.000001)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GJNPNCIINFDKLLMEAEEPKDHBHCNCMOIBPODA = True
        AddBody(3, 1, New V(0, 0, 0), New V(0, 0, 0))
        AddBody(1, 1, New V(1.5, 0, 0), New V(-100, 0, 0))
        Frame(s)
        Dim effect = G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL.Single(Function(e) e IsNot Nothing AndAlso e.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        Dim mesh = effect.GetType().GetField("m_Mesh", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(effect)
        Dim colors = CType(mesh.GetType().GetField("mColor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(mesh), Integer())
        Dim alpha = Function() G.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(colors(0)).a
        Assert.Equal(1.0F, alpha())
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(10000000.0)
        Frame(s)
        Dim seen As New List(Of Single)
        For n = 1 To 3
            Frame(s)
            seen.Add(alpha())
        Next
        Assert.True(seen(0) < 1.0F AndAlso seen(1) < seen(0) AndAlso seen(2) < seen(1) AndAlso seen(2) > 0, String.Join(" ", seen))
        For n = 1 To 6
            Frame(s)
        Next
        Assert.True(effect.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        Frame(s)
        Assert.False(effect.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
    End Sub
End Class
