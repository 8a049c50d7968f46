Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

' The orbit camera's focus mode (the camera follows the focused body, or a pair of bodies,
' in its per-frame step, and stays put once focus is left).
<Collection("Program globals")>
Public Class FocusModeTests
    Public Sub New()
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        NewWorld()
        For i = 1 To 2
            AddBody(1, 0.1, New V(10 * i, 0, 0))
        Next
    End Sub

    Private Shared Function Body(index As Integer) As Body
        Return G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index)
    End Function

    ' The camera's per-frame step (as the frame step runs it), then its smoothed values taken to their targets.
    Private Shared Function TargetAfterFrame() As V
        Dim cam = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        cam.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        cam.OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
        Return cam.GFCLOFAPFMNFGBJCHBMBKPLIKAFDINJKJEEJ
    End Function

    ' Focus mode: a body given focus (focus keys, a click, the search box) is followed: when it moves, the
    ' camera's target moves with it in the next frame.
    <Fact> Public Sub CameraTargetFollowsTheFocusedBody()
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(2)
        Body(2).Position = New V(20, 5, -3)
        Dim t = TargetAfterFrame()
        Assert.Equal({20.0, 5.0, -3.0}, {t.X, t.Y, t.Z})
    End Sub

    ' Two-body framing (the script's frame task): the view's focus point stays on the line between the two bodies
    ' as they move.
    <Fact> Public Sub PairViewKeepsItsFocusBetweenTheBodies()
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.HDEIEAAHKHNBIEEKOJMNLCOAGMIAJPJOPLOM(1, 2)
        Body(1).Position = New V(0, 100, 0)
        Body(2).Position = New V(0, 200, 0)
        Dim t = TargetAfterFrame()
        Assert.Equal({0.0, 0.0}, {Math.Round(t.X, 6), Math.Round(t.Z, 6)})
        Assert.InRange(t.Y, 100.0, 200.0)
    End Sub

    ' The focus call's branches: -2 asks for the heaviest body (the view moves on from the body it followed); an index
    ' with no body leaves the focus as it was. Either way the body focused is the one followed.
    <Theory>
    <InlineData(-2, 2)>
    <InlineData(9, 1)>
    Public Sub FocusCallPicksTheBodyThatIsFollowed(asked As Integer, expected As Integer)
        Dim cam = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        Body(2).Mass = 5
        cam.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(1)
        cam.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(asked)
        Assert.Equal(expected, cam.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG())
        Body(expected).Position = New V(0, 0, 42)
        Assert.Equal(42.0, TargetAfterFrame().Z)
    End Sub

    ' Leaving focus (as the mouse tool does when it grabs the focused body) keeps the view on the point it had:
    ' the body moves away, the target stays.
    <Fact> Public Sub LeftFocusKeepsTheTargetWhereItWas()
        Dim cam = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        cam.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(2)
        TargetAfterFrame()
        cam.OBFJLDBHIGBPJJDBMLIIAPKDBFHGCPJFPPIN()
        Body(2).Position = New V(50, 0, 0)
        Dim t = TargetAfterFrame()
        Assert.Equal({20.0, 0.0, 0.0}, {t.X, t.Y, t.Z})
        Assert.Equal(-99, cam.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG())
    End Sub
End Class
