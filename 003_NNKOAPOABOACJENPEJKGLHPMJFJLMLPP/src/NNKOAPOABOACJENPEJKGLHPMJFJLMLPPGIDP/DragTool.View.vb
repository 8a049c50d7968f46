' Handles the mouse tool (DragTool) draws around the selected body: the spin rings, the velocity arrow, and the orbit
' guides shown while a body is placed or moved. LDKKONNP… prepares, GJBNLB… shows or hides, HBDJNK… follows the
' mouse, MFNIDL… draws, KEKCIIL… tells whether the mouse is on the handle (and takes it).
Imports Vec = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public MustInherit Class BodyHandle
    Protected Const HitPixels As Single = 8
    Protected Visible, Hovered As Boolean

    Public Sub LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO()
        Visible = False : Hovered = False
    End Sub
    Public Sub GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(ByVal show As Boolean)
        Visible = show
        If Not show Then Hovered = False
    End Sub
    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Visible = Body() > 0
        Hovered = Visible AndAlso Hover(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Body()))
    End Sub
    Public Sub MFNIDLOPKOCEPIBKJGBAEHNNDOKCOLGFHMEL()
        If Visible AndAlso Body() > 0 Then Draw(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Body()))
    End Sub
    Public Overridable Function KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() As Boolean
        Return Visible AndAlso Hovered
    End Function

    Protected MustOverride Function Hover(ByVal b As Body) As Boolean
    Protected MustOverride Sub Draw(ByVal b As Body)

    ' The selected body, or -99.
    Protected Shared Function Body() As Integer
        Dim i As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()
        If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then Return -99
        Return i
    End Function

    ' Distance in pixels from the mouse to a world point, or MaxValue when the point is off view.
    Protected Shared Function MouseDistance(ByVal p As Vec) As Single
        Dim r As Vec = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(p)
        If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(r) Then Return Single.MaxValue
        Dim x, y As Single
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(r), x, y, False)
        Dim m As MTV3D65.TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM
        Return CSng(Math.Sqrt((x - m.x) ^ 2 + (y - m.y) ^ 2))
    End Function

    ' Point of the circle of radius r about c in the plane spanned by the unit vectors u and v.
    Protected Shared Function OnCircle(ByVal c As Vec, ByVal u As Vec, ByVal v As Vec, ByVal r As Double, ByVal a As Double) As Vec
        Return c + u * (r * Math.Cos(a)) + v * (r * Math.Sin(a))
    End Function

    Friend Shared Sub DrawCircle(ByVal c As Vec, ByVal u As Vec, ByVal v As Vec, ByVal r As Double, ByVal color As Integer)
        For k As Integer = 0 To 47
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CMEKIPNMAJDIABIFJMJKCFOJKBIPKEJKPGIP(OnCircle(c, u, v, r, k * Math.PI / 24), OnCircle(c, u, v, r, (k + 1) * Math.PI / 24), color)
        Next
    End Sub

    ' Two unit vectors at right angles to n and to each other.
    Friend Shared Sub Span(ByVal n As Vec, ByRef u As Vec, ByRef v As Vec)
        n = n.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim t As New Vec(1, 0, 0)
        If Math.Abs(n.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM) > 0.9 Then t = New Vec(0, 1, 0)
        u = Cross(n, t).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        v = Cross(n, u)
    End Sub

    Private Shared Function Cross(ByVal a As Vec, ByVal b As Vec) As Vec
        Return New Vec(a.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * b.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - a.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK * b.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP,
            a.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK * b.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - a.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM * b.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK,
            a.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM * b.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - a.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * b.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
    End Function
End Class

' Spin tool: three rings about the body's own axes; the ring under the mouse becomes the spin axis (BDFEMI…).
Public Class GPGOEGEDDDEHJJJCDEHPDDFHKJAHJIAOKAPH
    Inherits BodyHandle
    Public BDFEMIIECPCBEPPHEGBMCANCHJLHLLJKGFKC As NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH
    Private mAxis As NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH

    Public Overrides Function KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() As Boolean
        If Not MyBase.KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() Then Return False
        BDFEMIIECPCBEPPHEGBMCANCHJLHLLJKGFKC = mAxis
        Return True
    End Function

    ' Ring i (0 = X, 1 = Y, 2 = Z) lies across the body's i-th axis: its spanning vectors are the other two axes.
    Private Shared Sub Ring(ByVal b As Body, ByVal i As Integer, ByRef u As Vec, ByRef v As Vec)
        Dim axes() As Vec = {b.LAPEJPIHOPMCDFDHBJFCOPHBOCIJPLDKCMFJ().HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN(), b.CAMJEMAIIDBGDEPINJHGAMDCCAAEBDAIGINB().HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN(), b.BBLNONDCNIMNAFOGGDGDJEIGNEMILJFHBEPF().HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()}
        u = axes((i + 1) Mod 3) : v = axes((i + 2) Mod 3)
    End Sub

    Protected Overrides Function Hover(ByVal b As Body) As Boolean
        Dim best As Single = HitPixels, u, v As Vec
        mAxis = NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.None
        For i As Integer = 0 To 2
            Ring(b, i, u, v)
            For k As Integer = 0 To 47
                Dim d As Single = MouseDistance(OnCircle(b.Position, u, v, b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 1.6, k * Math.PI / 24))
                If d < best Then best = d : mAxis = {NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.AxisX, NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.AxisY, NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.AxisZ}(i)
            Next
        Next
        Return mAxis <> NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.None
    End Function

    Protected Overrides Sub Draw(ByVal b As Body)
        Dim colors() As Color = {Color.Red, Color.Lime, Color.DodgerBlue}, u, v As Vec
        For i As Integer = 0 To 2
            Ring(b, i, u, v)
            Dim lit As Boolean = Hovered AndAlso mAxis = {NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.AxisX, NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.AxisY, NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.AxisZ}(i)
            DrawCircle(b.Position, u, v, b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 1.6, If(lit, Color.White, colors(i)).ToArgb())
        Next
    End Sub
End Class

' Velocity tool: an arrow along the body's velocity; its tip is the handle. HBOLNF… is set while the velocity is dragged.
Public Class PIKDECLHCCNJKOBJDLCIGDLOAMJHDGKAOOIG
    Inherits BodyHandle
    Public HBOLNFPDMPELINMABLEMMOJCPDKDMMHLNGOO As Boolean

    ' The arrow is three radii long beyond the surface.
    Private Shared Function Tip(ByVal b As Body) As Vec
        Dim d As Vec = b.Velocity
        If d.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() = 0 Then d = New Vec(1, 0, 0)
        Return b.Position + d.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN() * (b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 4)
    End Function

    Protected Overrides Function Hover(ByVal b As Body) As Boolean
        Return MouseDistance(Tip(b)) < HitPixels * 1.5F
    End Function

    Protected Overrides Sub Draw(ByVal b As Body)
        Dim c As Integer = If(Hovered OrElse HBOLNFPDMPELINMABLEMMOJCPDKDMMHLNGOO, Color.White, Color.Yellow).ToArgb()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CMEKIPNMAJDIABIFJMJKCFOJKBIPKEJKPGIP(b.Position, Tip(b), c)
    End Sub
End Class

' Orbit guides while a body is placed: a marker ring at the target and the circle the held body would orbit on.
Public Class EEJCHIOMIJEBDAFHNAINMBFKPNMFNICDOFPN
    Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    Private Shared Function Shade(ByVal alpha As Single) As Integer
        Return Color.FromArgb(CInt(255 * Math.Max(0, Math.Min(1, alpha))), Color.LightSkyBlue).ToArgb()
    End Function

    ' Marker ring at the target, sized to a fixed share of its distance from the camera.
    Public Sub ALPJFMOOKGIFBBGHLBFHGDDHIBNBKAKFGPKM(ByVal center As Vec, ByVal normal As MTV3D65.TV_3DVECTOR, ByVal alpha As Single)
        Dim u, v As Vec
        BodyHandle.Span(normal, u, v)
        BodyHandle.DrawCircle(center, u, v, Vec.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(center, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.Position) / 40, Shade(alpha))
    End Sub

    ' The circle about the target through the body's position projected into the plane.
    Public Sub NABFLMNKHPGLJLGIFPODFOFLDJCLBIEPCDGI(ByVal body As Body, ByVal center As Vec, ByVal normal As MTV3D65.TV_3DVECTOR, ByVal alpha As Single)
        Dim u, v As Vec, d As Vec = body.Position - center, n As Vec = CType(normal, Vec).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        BodyHandle.Span(n, u, v)
        BodyHandle.DrawCircle(center, u, v, (d - n * d.FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(n)).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI(), Shade(alpha * 0.6F))
    End Sub
End Class

Partial Public Class SelectionList
    ' More than one body selected: the mouse tools then move and resume the whole group.
    Public Function GPHPLIGGJGONDPMLKJDPBIJPHGFHHEJANJEP() As Boolean
        Return items.Count > 1
    End Function
End Class
End Namespace
