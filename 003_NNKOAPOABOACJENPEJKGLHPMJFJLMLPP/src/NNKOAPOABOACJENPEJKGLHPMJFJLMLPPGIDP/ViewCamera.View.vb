' Camera placement the renderer and the camera moves call: the engine camera is put at the eye (render coordinates),
' optionally turned toward the target, with the stereo eye shift of the next placement.
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class ViewCamera
    Private mEyeShift, mConvergence As Single

    ' Sideways eye shift and the distance at which both eyes' lines of sight meet (0: parallel); used by the next placement.
    Public Sub DAKLJDLHFODOOJDNLPKCLOLBMOPGIGMGILHJ(ByVal shift As Single, ByVal convergence As Single)
        mEyeShift = shift : mConvergence = convergence
    End Sub

    Public Sub CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE(ByVal aim As Boolean)
        If LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP Is Nothing Then Return
        ' The field of view PDKH… moves toward its target here (the per-frame step in .Update.vb moves the eight
        ' others) at the speed and easing NMIEEP…/FBHJMJ… give it, and the frustum takes it as the property's setter hands it.
        PDKHNHAENHKHGDDAJLKBJCPLADHAKMPMEMON.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        If PDKHNHAENHKHGDDAJLKBJCPLADHAKMPMEMON.ADCBLMPKDNHKPPAAPHKDEDNHOPHKNPAGAODE() Then LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetViewFrustum(CSng(PDKHNHAENHKHGDDAJLKBJCPLADHAKMPMEMON.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()), CSng(DBBPFGIGOHHENLIHMFOOIMBIMAKHKCHNMFCB), CSng(HDPBLFPGGKJHCLCFIHDGCFCMAHMCACGBNPNN))
        Dim eye As TV_3DVECTOR = NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN()
        Dim target As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.OBEDJGNLIEANNKCIPJPBHFKLJOPAFHPHMDIJ())
        Dim r As TV_3DMATRIX = LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetRotationMatrix()
        Dim up As New TV_3DVECTOR(r.m21, r.m22, r.m23)
        If up.x = 0 AndAlso up.y = 0 AndAlso up.z = 0 Then up = New TV_3DVECTOR(0, 1, 0)
        Dim look As TV_3DVECTOR = Unit(target - eye), right As TV_3DVECTOR = Unit(Cross(up, look))
        If mEyeShift <> 0 Then
            target = If(mConvergence > 0, eye + look * mConvergence, target + right * mEyeShift)
            eye = eye + right * mEyeShift
            mEyeShift = 0
        End If
        LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetPosition(eye.x, eye.y, eye.z)
        If Not aim OrElse target.x = eye.x AndAlso target.y = eye.y AndAlso target.z = eye.z Then Return
        look = Unit(target - eye) : right = Unit(Cross(up, look)) : up = Cross(look, right)
        r = New TV_3DMATRIX With {.m11 = right.x, .m12 = right.y, .m13 = right.z, .m21 = up.x, .m22 = up.y, .m23 = up.z, .m31 = look.x, .m32 = look.y, .m33 = look.z, .m44 = 1}
        LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetRotationMatrix(r)
    End Sub

    ' Zoom to 25 body radii of the target body (as the camera copy INFBBK… does), or to a given distance.
    Public Sub LBCJPEOPBCMPMLABBHPMMAGHCOCNICNJKIHA()
        If LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG() > 0 Then
            BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG()).KCECOHMLANJAABGBNPOIANIIHKDBECFEMAPK() * 25.0)
        Else
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(97008), False)
        End If
    End Sub
    Public Sub LBCJPEOPBCMPMLABBHPMMAGHCOCNICNJKIHA(ByVal distance As Double)
        BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(distance)
    End Sub

    ' The constructor's reset: every smoothed value of the camera (field of view, angles, distances, positions,
    ' offsets) and its fader get fresh instances; the near clip depth is the engine camera's default 1, the far one
    ' the zoom's upper limit (.Follow.vb), so whatever the camera looks at is in view (nothing else sets them, and the
    ' mouse ray divides by their difference); other plain numbers and flags keep their values.
    Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        HDPBLFPGGKJHCLCFIHDGCFCMAHMCACGBNPNN = 1 : DBBPFGIGOHHENLIHMFOOIMBIMAKHKCHNMFCB = 9.46073047258E+28
        PDKHNHAENHKHGDDAJLKBJCPLADHAKMPMEMON = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM : NPPLMBMEDJENLPGCJMLDMNJLHKJAMDJEFELB = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        PJLIPAAHNPMNOAJGDKHBBDEMMHAEMLPLCIJB = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM : BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        GLBCMKAIKFGCFENCJDHPPIIDFIAICKIAKEPE = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM : HNMIBCBCDGNIHICFKHEEJHFLGNOIBMNDDKEI = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        NBEKGBEIJENCINOABGGNPLLPDIDOKMNDLMFI = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC : CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        PGBLKEMJCPJBBAOBLHPGBOGDNOALKFMMGOJB = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC : MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        INOEJIMMBEOOPNOJBDIACACHHIADFAIGJMOJ = New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        LKPGJJKOELELDFEFLHIAGJLHCOGBBPIGOPIB = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    End Sub

    ' Camera moves of the copy INFBBK…, on this class's fields (azimuth PJLI…, elevation NPPL…, zoom BGHH…, track
    ' distance GLBC…, field of view PDKH…, position NBEK…, target CJMA…, mode OEOH…). A view placed so (the path
    ' playback) takes the mode the per-frame step leaves alone, as after the reset.
    Public Sub LFNHLCIIAJAHLBNOEOHIJHEFJJKPMGFNKDAN(ByVal position As VectorMath.DVector3, ByVal target As VectorMath.DVector3)
        OEOHIOPPGLONEDCBBBAKMEKKLJGEAGGJMEDE = GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND.FlashRender
        NBEKGBEIJENCINOABGGNPLLPDIDOKMNDLMFI.BLCLLHGDOBOBBBHLPMFBOCPJLMFIADJFFMDE(position)
        CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.BLCLLHGDOBOBBBHLPMFBOCPJLMFIADJFFMDE(target)
    End Sub
    Public Sub OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(ByVal deltaX As Single, ByVal deltaY As Single)
        PJLIPAAHNPMNOAJGDKHBBDEMMHAEMLPLCIJB.EGMBAAHHDOKEFMHCDCJFMAKCMMKLFEPCDEII(PJLIPAAHNPMNOAJGDKHBBDEMMHAEMLPLCIJB.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL() + deltaX)
        NPPLMBMEDJENLPGCJMLDMNJLHKJAMDJEFELB.EGMBAAHHDOKEFMHCDCJFMAKCMMKLFEPCDEII(NPPLMBMEDJENLPGCJMLDMNJLHKJAMDJEFELB.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL() - deltaY)
    End Sub
    ' Drag steering: each axis capped at 30, scaled by the drag speed; the wheel zooms in or out (finer with fine set).
    Public Sub OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(ByVal deltaX As Single, ByVal deltaY As Single, ByVal zoomDelta As Single, Optional ByVal fine As Boolean = False)
        If deltaX = 0.0F And deltaY = 0.0F And zoomDelta = 0.0F Then Return
        deltaX = Math.Max(-30.0F, Math.Min(30.0F, deltaX)) : deltaY = Math.Max(-30.0F, Math.Min(30.0F, deltaY))
        Dim speed As Single = CSng(Math.Sqrt(deltaX * deltaX + deltaY * deltaY))
        deltaX *= speed * 0.4F + 0.01F
        deltaY *= speed * 0.4F + 0.01F
        OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(deltaX / 15.0F, deltaY / 15.0F)
        If zoomDelta > 0 Then
            Zoom(If(fine, -0.1, -0.25))
        ElseIf zoomDelta < 0 Then
            Zoom(If(fine, 0.1, 0.5))
        End If
    End Sub
    Private Sub Zoom(ByVal factor As Double)
        Dim d As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM = If(OEOHIOPPGLONEDCBBBAKMEKKLJGEAGGJMEDE = GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND.Tracking, GLBCMKAIKFGCFENCJDHPPIIDFIAICKIAKEPE, BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK)
        d.EGMBAAHHDOKEFMHCDCJFMAKCMMKLFEPCDEII(d.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL() + d.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() * factor)
    End Sub
    ' View from a saved text form: distance, azimuth, elevation and field of view (empty or zero keeps the current one).
    Public Sub KLEJOHAHMKNJMAIBIIFDNKEBGKJPNFELCCME(ByVal distance As Double, ByVal azimuthText As String, ByVal elevationText As String, ByVal fovText As String)
        If distance > 0 Then BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(distance)
        If azimuthText <> "" Then PJLIPAAHNPMNOAJGDKHBBDEMMHAEMLPLCIJB.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(CDbl(azimuthText))
        If elevationText <> "" Then NPPLMBMEDJENLPGCJMLDMNJLHKJAMDJEFELB.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(CDbl(elevationText))
        If fovText <> "" Then
            PDKHNHAENHKHGDDAJLKBJCPLADHAKMPMEMON.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(CSng(fovText))
            LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetViewFrustum(CSng(PDKHNHAENHKHGDDAJLKBJCPLADHAKMPMEMON.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()), CSng(DBBPFGIGOHHENLIHMFOOIMBIMAKHKCHNMFCB), CSng(HDPBLFPGGKJHCLCFIHDGCFCMAHMCACGBNPNN))
        End If
    End Sub

    Private Shared Function Cross(ByVal a As TV_3DVECTOR, ByVal b As TV_3DVECTOR) As TV_3DVECTOR
        Return New TV_3DVECTOR(a.y * b.z - a.z * b.y, a.z * b.x - a.x * b.z, a.x * b.y - a.y * b.x)
    End Function
    Private Shared Function Unit(ByVal v As TV_3DVECTOR) As TV_3DVECTOR
        Dim l As Single = CSng(Math.Sqrt(v.x * v.x + v.y * v.y + v.z * v.z))
        Return If(l > 0, v * (1 / l), v)
    End Function
End Class
End Namespace
