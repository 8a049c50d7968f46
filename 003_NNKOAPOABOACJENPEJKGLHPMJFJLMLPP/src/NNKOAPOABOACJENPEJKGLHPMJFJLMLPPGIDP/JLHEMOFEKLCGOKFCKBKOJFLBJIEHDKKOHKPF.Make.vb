' The time bar's controls, made and laid out when the interface root creates the bar; the root's desktop steps it each
' frame (its setup on the first, its per-frame update on every one), placed at the bottom centre of the screen.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class JLHEMOFEKLCGOKFCKBKOJFLBJIEHDKKOHKPF
    Private setUp As Boolean

    Public Sub New()
        PlayPause = New OJLJFLCPMIPMMICDNELBPEKAFCFHADBEGJNJ : cmdStep = New GuiButton : ResetTime = New GuiButton
        _Skin = New Squid.Frame : labDate = New Squid.Label : labFPS = New PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE : labStopLight = New HMAOEPHCFBFDMANJELFLGAEBBBKAACPKDHBI
        ' The commit handler tells the three boxes apart by their text fields' names.
        txtTimeStep = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL : txtTimeStep.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(203900)
        txtRealTime = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL : txtRealTime.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(203920)
        txtGravity = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL : txtGravity.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(203936)
        sldQuality = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : _ExpandButton = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        EMLIMDOBEFLJFPPJKGGPIPDHCBKHFKKMPJCK = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI : NMBFDIAPJAPBFMNIDNHCBBODJLCACELAMMNP = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG = New JJKADLJHGEKEBFAMEFMFLHFACMMKJPIAJBDK
        Size = New Squid.Point(420, 90)
        Position = New Squid.Point(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB() \ 2 - Size.x \ 2, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD() - Size.y - 40)
        Place(_Skin, 0, 0, 420, 150) : Place(PlayPause, 10, 10, 40, 40) : Place(cmdStep, 55, 10, 40, 40) : Place(ResetTime, 100, 10, 40, 40)
        Place(labDate, 150, 8, 240, 20) : Place(labFPS, 150, 30, 100, 20) : Place(labStopLight, 260, 30, 20, 20) : Place(_ExpandButton, 395, 8, 20, 20)
        Place(txtTimeStep, 10, 58, 125, 24) : Place(txtRealTime, 145, 58, 125, 24) : Place(txtGravity, 280, 58, 125, 24) : Place(sldQuality, 10, 100, 395, 24)
        ' The slider's own set-up (its bar, 100 by 20) and its range: the quality runs 0 to 1 (1 minus the step's share).
        sldQuality.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() : sldQuality.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 1)
    End Sub

    Private Sub Place(ByVal c As Squid.Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        c.Position = New Squid.Point(x, y)
        c.Size = New Squid.Point(w, h)
        Controls.Add(c)
    End Sub

    Protected Overrides Sub OnUpdate()
        If Not setUp Then setUp = True : FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME() : CKPNMOEPFDBIMGOCAPPNKEJHIAGDEFNFFIJC()
        If Parent IsNot Nothing Then Position = New Squid.Point(Parent.Size.x \ 2 - Size.x \ 2, Parent.Size.y - Size.y - 40)
        LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
    End Sub
End Class
End Namespace
