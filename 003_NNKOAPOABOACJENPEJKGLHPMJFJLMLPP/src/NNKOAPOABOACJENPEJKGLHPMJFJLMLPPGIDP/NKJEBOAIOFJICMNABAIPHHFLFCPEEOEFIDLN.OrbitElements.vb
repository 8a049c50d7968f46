' Converts the motion of one body relative to another into Keplerian orbit elements and draws six
' of them as a table. The display routine takes the index from
' IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB and pairs it with the body in that body's
' MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP field. The index overload looks up both bodies and hands
' their positions, velocities and masses to the state-vector overload.
' IDOLDHOPBPDEGGNHOCDPNBGFPCKKMHFOFOCE reaches the same elements through the eccentricity vector
' and also fills the eccentric anomaly. Both converters store angles in degrees and get the period
' from JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM, which with BABHHDMJCOIPOBHJNLKLOAEHDMENMCIDGPGI uses
' μ = BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG × (massA + massB).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN

    ''' <summary>
    ''' Draws six label/value rows, with labels at size FontX in TColor and values at size FontY in
    ''' &amp;HFFE5E5E5, offset ValuePosition to the right. Row is 0 and is incremented before each
    ''' row, so rows run from 1 to 6 with a pitch of FontY + 3 = 13. The first label lands at y =
    ''' 200 + 1 + 13 = 214 with its value at 213, and the last label lands at 279.
    ''' </summary>
    Public Sub LEPPDIDCKMHEIPGHFECMDPIIPPOPNMBNJCLH()
        ' Nothing is drawn when the check with 1728 returns True.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1728) Then Exit Sub

        Dim yy As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        Dim Row As Single

        yy = New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        ' A table appears only for an index above 0.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB() > 0 Then
            yy = CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB(),
                                                      DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP)

            Const PosX As Integer = 50
            Const PosY As Integer = 200
            Const FontX As Integer = 9
            Const FontY As Integer = 10
            Const DiffX As Integer = 1
            Const ValuePosition As Integer = 35

            Dim TColor As Integer = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(0.5F, 0.5F, 0.5F, 1.0F)
            Row += 1.0F
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122378), FontX, PosX, PosY + DiffX + (FontY + 3) * Row, TColor)
            ' Only the semi-major axis goes through PBNDOBDLJMCGAMMELIPJJIJMMHELIGHALAPP before
            ' drawing. The other five Double fields are passed as they are.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PBNDOBDLJMCGAMMELIPJJIJMMHELIGHALAPP(yy.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA), FontY, PosX + ValuePosition, PosY + (FontY + 3) * Row, &HFFE5E5E5)
            Row += 1.0F

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122388), FontX, PosX, PosY + DiffX + (FontY + 3) * Row, TColor)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(yy.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, FontY, PosX + ValuePosition, PosY + (FontY + 3) * Row, &HFFE5E5E5)
            Row += 1.0F

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122398), FontX, PosX, PosY + DiffX + (FontY + 3) * Row, TColor)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(yy.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL, FontY, PosX + ValuePosition, PosY + (FontY + 3) * Row, &HFFE5E5E5)
            Row += 1.0F

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122408), FontX, PosX, PosY + DiffX + (FontY + 3) * Row, TColor)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(yy.LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA, FontY, PosX + ValuePosition, PosY + (FontY + 3) * Row, &HFFE5E5E5)
            Row += 1.0F

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122420), FontX, PosX, PosY + DiffX + (FontY + 3) * Row, TColor)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(yy.OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD, FontY, PosX + ValuePosition, PosY + (FontY + 3) * Row, &HFFE5E5E5)
            Row += 1.0F

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122432), FontX, PosX, PosY + DiffX + (FontY + 3) * Row, TColor)
            ' The last row is the mean anomaly. True anomaly, true longitude, the a(1 − e) and a(1
            ' + e) values and the period are computed but not drawn here.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(yy.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI, FontY, PosX + ValuePosition, PosY + (FontY + 3) * Row, &HFFE5E5E5)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing if HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM rejects either index. Body B's mass
    ''' goes in as Ma and A's as Mb, which does not change the result because the overload uses only
    ''' Ma + Mb.
    ''' </summary>
    Public Function CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(indexA As Integer, indexB As Integer) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH

        If (HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(indexA) And HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(indexB)) Then
            Return CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(indexA).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(indexA).Velocity, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(indexB).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(indexB).Velocity, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(indexB).Mass, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(indexA).Mass)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Computes the elements with the vis-viva equation for a and atan2 for the angles, so the
    ''' signs of both arguments choose each quadrant.
    ''' </summary>
    Public Function CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(positionA As VectorMath.DVector3, velocityA As VectorMath.DVector3, positionB As VectorMath.DVector3, velocityB As VectorMath.DVector3, Ma As Double, Mb As Double) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH

        Dim nms_ As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        Dim Rp, Rv, Jx, Jy, Jz, Ma_plus_Mb, r As Double
        Dim h_, energy, eccentricity, a_inc, E_, theeta, inclination, ascendingNode, argumentOfPeriapsis, eccentricAnomaly, meanAnomaly As Double
        Dim eCosNu, eSinNu, trueAnomaly, cosLatitude, sinLatitude, d_x, d_y, d_z, d_vx, d_vy, d_vz As Double

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1732) Then
            nms_ = New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
            ' Everything below uses d = positionA − positionB and dv = velocityA − velocityB, so B
            ' sits at the focus of A's orbit.
            d_x = positionA.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - positionB.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
            d_y = positionA.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - positionB.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
            d_z = positionA.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - positionB.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP

            d_vx = velocityA.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - velocityB.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
            d_vy = velocityA.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - velocityB.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
            d_vz = velocityA.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - velocityB.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP

            ' Each zero component becomes 1e-15, so Rp and Rv are never zero and 2 / Rp and the
            ' divisions by Rp stay finite. A body lying exactly on an axis is treated as lying
            ' just off it.
            If (d_x = 0) Then d_x = 0.000000000000001
            If (d_y = 0) Then d_y = 0.000000000000001
            If (d_z = 0) Then d_z = 0.000000000000001

            If (d_vx = 0) Then d_vx = 0.000000000000001
            If (d_vy = 0) Then d_vy = 0.000000000000001
            If (d_vz = 0) Then d_vz = 0.000000000000001

            ' Despite the name, this is μ, the constant times the mass sum, not the sum alone.
            Ma_plus_Mb = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (Ma + Mb)

            Rp = Math.Sqrt(d_x * d_x + d_y * d_y + d_z * d_z)
            ' Vis-viva example: with Rp = 1, Rv = 1 and μ = 1, a = 1 / (2 − 1) = 1, a circle. When
            ' Rv² reaches 2μ / Rp the denominator is 0 and a is infinite, and faster motion makes
            ' a negative.
            Rv = Math.Sqrt(d_vx * d_vx + d_vy * d_vy + d_vz * d_vz)


            'THE SEMI MAJOR AXIS

            a_inc = 1 / ((2 / Rp) - ((Rv * Rv) / Ma_plus_Mb))

            'the angular momentum
            Jx = (d_y * d_vz - d_z * d_vy)
            ' Jx, Jy and Jz are the components of the angular momentum per unit mass, d × dv.
            Jy = (d_z * d_vx - d_x * d_vz)
            Jz = (d_x * d_vy - d_y * d_vx)

            h_ = Math.Sqrt(Jx ^ 2 + Jy ^ 2 + Jz ^ 2)
            ' The variable energy holds h² / μ, which is the semi-latus rectum p.
            energy = (h_ * h_) / Ma_plus_Mb

            'the dot product of position and velocity
            r = (d_x * d_vx + d_y * d_vy + d_z * d_vz)

            ' e = √(1 − p / a). For d = (1,0,0), dv = (0,1,0) and μ = 1, h = 1, p = 1 and a = 1,
            ' so e ≈ 0. For a = 2 and p = 1.5, e = 0.5.
            eccentricity = Math.Sqrt(1 - (energy / a_inc))
            ' E_ = 1 − r/a equals e·cos E and theeta = (d·dv) / √(aμ) equals e·sin E; the
            ' eccentric-anomaly step feeds the pair to atan2.
            E_ = (1 - (Rp / a_inc))

            theeta = r / Math.Sqrt(a_inc * Ma_plus_Mb)
        End If

        'inclination
        inclination = Math.Acos(Jz / h_)

        'right accenssion of the accending node
        ascendingNode = 0
        ' The node vector is z × J = (−Jy, Jx, 0), so Ω = atan2(Jx, −Jy). At inclination 0 that
        ' vector vanishes, so Ω stays 0.
        If Not (inclination = 0) Then
            ascendingNode = Math.Atan2(Jx, -Jy)
        End If

        ' e·cos ν = p/r − 1 and e·sin ν = h(d·dv) / (rμ). Taking atan2 of the pair gives ν in (−π,
        ' π] without dividing by e, so a circular orbit does not divide by zero.
        eCosNu = h_ * h_ / (Rp * Ma_plus_Mb) - 1
        eSinNu = h_ * r / (Rp * Ma_plus_Mb)
        trueAnomaly = Math.Atan2(eSinNu, eCosNu)
        ' Rotating d by Ω gives the argument of latitude (ω + ν): its cosine here and its sine
        ' below.
        cosLatitude = d_x * Math.Cos(ascendingNode) + d_y * Math.Sin(ascendingNode)
        cosLatitude = cosLatitude / Rp
        ' For an orbit in the reference plane sin i is 0, so the sine comes from the rotated y
        ' component instead of d_z / (r·sin i).
        If inclination = 0 Or inclination = Math.PI Then
            sinLatitude = (d_y * Math.Cos(ascendingNode) - d_x * Math.Sin(ascendingNode)) / Rp
        Else
            sinLatitude = d_z / (Rp * Math.Sin(inclination))
        End If

        ' Both atan2 terms lie in (−π, π], so the difference lies in (−2π, 2π), and a single +2π
        ' brings a negative value into [0, 2π).
        argumentOfPeriapsis = Math.Atan2(sinLatitude, cosLatitude) - trueAnomaly
        If argumentOfPeriapsis < 0 Then argumentOfPeriapsis = (Math.PI * 2) + argumentOfPeriapsis


        ' The result is in (−π, π].
        eccentricAnomaly = Math.Atan2(theeta, E_)

        'MEAN_Anomalie
        meanAnomaly = eccentricAnomaly - eccentricity * Math.Sin(eccentricAnomaly)


        ' Radians are converted to degrees. This converter leaves
        ' LMFDCIDHLJAACDKPHJHKGABBLIMJHKOOEDDE unset.
        With nms_
            .PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = a_inc
            .ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF = eccentricity
            .ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL = (inclination / Math.PI * 180)
            .LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA = (argumentOfPeriapsis / Math.PI * 180)
            .OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD = (ascendingNode / Math.PI * 180)
            .AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI = (meanAnomaly / Math.PI * 180)

            'TRUE_Anomalie

            .BAPEFDOEPHPGPMGHDNEJOHBCNNMHLJICIPKC = (trueAnomaly / Math.PI * 180)
            ' This field is ω + ν + Ω in degrees. For example, 300 + 100 + 50 = 450 becomes 90
            ' after the loop. The loop only subtracts, so a negative sum stays negative.
            .HHCLLHNJABJBPDHICKIEFNPNLCLLAFNPPCEP = .LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA + .BAPEFDOEPHPGPMGHDNEJOHBCNNMHLJICIPKC + .OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD

            Do While .HHCLLHNJABJBPDHICKIEFNPNLCLLAFNPPCEP >= 360
                .HHCLLHNJABJBPDHICKIEFNPNLCLLAFNPPCEP = .HHCLLHNJABJBPDHICKIEFNPNLCLLAFNPPCEP - 360
            Loop

            ' perrapsia
            Rv = .PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA * .ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF

            ' Rv now holds a·e. For a = 10 and e = 0.2, the three fields get 8, 12 and 2.
            .MCIECGMLHCEFNCDIGJBAFEEOPKJIAMDLDKEG = .PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA - Rv
            .EJNENEIPPEKGBLKPMBCFAAEHJBALGIAMFNEJ = .PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA + Rv

            .DKDNLJECMEIDHMNMLINPABCHLBJBKBFLFBBE = Rv
            ' The period uses only a and the mass sum.
            .JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM = JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM(.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, Ma, Mb)

        End With

        Return nms_
    End Function

    ''' <summary>
    ''' Here e comes from the eccentricity vector and the angles from acos, each flipped to (π, 2π]
    ''' by a sign test. Unlike the atan2 version, zero components are not adjusted.
    ''' </summary>
    Public Function IDOLDHOPBPDEGGNHOCDPNBGFPCKKMHFOFOCE(positionA As VectorMath.DVector3, velocityA As VectorMath.DVector3, positionB As VectorMath.DVector3, velocityB As VectorMath.DVector3, Ma As Double, Mb As Double) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH

        Dim Rp, Rv As Double
        Dim inclination, node, periapsis, trueAnomaly, eccentricAnomaly, meanAnomaly, d_x, d_y, d_z, d_vx, d_vy, d_vz, w2, ex, ey, ez As Double
        Dim u, v, pa, pb, w3, c_, q As Double
        Dim Uy_, mab, De, ef As Double

        Dim nms_ As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH

        nms_ = New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1736) Then
            d_x = positionA.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - positionB.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
            d_z = positionA.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - positionB.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
            d_y = positionA.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - positionB.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK

            d_vx = velocityA.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - velocityB.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
            d_vz = velocityA.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - velocityB.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
            d_vy = velocityA.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - velocityB.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK

            ' Both masses enter μ here, as they do in the period at the end.
            mab = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (Ma + Mb)
            ' pa = 1/μ scales the eccentricity vector.
            pa = 1 / mab

            ' pb starts as |dv|² and becomes |dv|² − μ/r below.
            pb = (d_vx * d_vx + d_vy * d_vy + d_vz * d_vz)

            ' Rv holds r² here and Rp holds r.
            Rv = d_x * d_x + d_y * d_y + d_z * d_z
            Rp = Math.Sqrt(Rv)

            'skalares Produkt d * d_v

            c_ = d_x * d_vx + d_y * d_vy + d_z * d_vz

            'Kreuz Produkt d v
            u = (d_y * d_vz - d_z * d_vy)
            v = (d_z * d_vx - d_x * d_vz)
            w3 = (d_x * d_vy - d_y * d_vx)

            'Kreuz Produkt d v (potenz2)
            q = u * u + v * v + w3 * w3

            'reduzierte Energie
            pb = pb - mab / Rp

            ' e = ((v² − μ/r)·d − (d·dv)·dv) / μ.
            ex = pa * (pb * d_x - c_ * d_vx)
            ey = pa * (pb * d_y - c_ * d_vy)
            ez = pa * (pb * d_z - c_ * d_vz)

            ' Uy_ holds e² until the square root below. The semi-major axis needs e² first: a =
            ' (h²/μ) / (1 − e²) = p / (1 − e²). For example, p = 1.5 and e² = 0.25 give a = 2.
            Uy_ = ex * ex + ey * ey + ez * ez

            'Semimajor
            De = q * pa / (1 - Uy_)
            Uy_ = Math.Sqrt(Uy_)

            ' ef is h = |d × dv|.
            ef = Math.Sqrt(q)

            ' w2 is the length of the node vector n = (−v, u, 0). It is 0 for an orbit in the
            ' reference plane, and the node and periapsis divisions then give NaN in Double
            ' arithmetic, as a zero Uy_ does for a circular orbit.
            w2 = v * v + u * u
            w2 = Math.Sqrt(w2)
        End If

        ' i = acos(h_z / h), in [0, π].
        inclination = Math.Acos(w3 / ef)

        node = Math.Acos(-v / w2)
        ' n_y = u ≤ 0 selects the far half. Exactly u = 0 also flips, so a node of 0 becomes 2π.
        If u <= 0 Then node = (Math.PI * 2) - node


        ' ω = acos(n·e / (|n|·|e|)), flipped when e_z ≤ 0.
        periapsis = (-ex * v + ey * u) / (w2 * Uy_)
        periapsis = Math.Acos(periapsis)
        If ez <= 0 Then periapsis = (Math.PI * 2) - periapsis

        ' ν = acos(e·d / (e·r)), flipped when d·dv ≤ 0. At periapsis d·dv is 0, so ν comes out as
        ' 2π (360°) rather than 0.
        trueAnomaly = (ex * d_x + ey * d_y + ez * d_z) / (Uy_ * Rp)

        trueAnomaly = Math.Acos(trueAnomaly)

        If c_ <= 0 Then trueAnomaly = (Math.PI * 2) - trueAnomaly

        ' E = acos((e + cos ν) / (1 + e·cos ν)). This lies in [0, π], so it is mirrored whenever ν
        ' is past π to stay in the same half as ν.
        eccentricAnomaly = Math.Acos((Uy_ + Math.Cos(trueAnomaly)) / (1 + Uy_ * Math.Cos(trueAnomaly)))

        If trueAnomaly > Math.PI Then eccentricAnomaly = (Math.PI * 2) - eccentricAnomaly


        ' This is Kepler's equation, M = E − e·sin E.
        meanAnomaly = eccentricAnomaly - Uy_ * Math.Sin(eccentricAnomaly)

        nms_.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = De
        nms_.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF = Uy_

        nms_.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL = inclination * 180 / Math.PI
        nms_.LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA = periapsis * 180 / Math.PI
        nms_.OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD = node * 180 / Math.PI
        nms_.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI = meanAnomaly * 180 / Math.PI
        nms_.BAPEFDOEPHPGPMGHDNEJOHBCNNMHLJICIPKC = trueAnomaly * 180 / Math.PI
        ' This converter also stores the eccentric anomaly in degrees.
        nms_.LMFDCIDHLJAACDKPHJHKGABBLIMJHKOOEDDE = eccentricAnomaly * 180 / Math.PI

        nms_.JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM = JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM(De, Ma, Mb)
        Return nms_
    End Function

    ''' <summary>
    ''' T = 2π·√(a³ / μ). For a = 1 and μ = 1, T = 2π ≈ 6.283. A negative a makes Math.Sqrt return
    ''' NaN.
    ''' </summary>
    Public Function JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM(semiMajorAxis As Double, massA As Double, massB As Double) As Double
        Return 2 * Math.PI * Math.Sqrt(System.Math.Pow(semiMajorAxis, 3) / (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (massA + massB)))
    End Function


    Public Function BABHHDMJCOIPOBHJNLKLOAEHDMENMCIDGPGI(period As Double, massA As Double, massB As Double) As Double 'Umlaufzeit
        ' a = (μ·(T / 2π)²)^(1/3) inverts the period formula, and in VB 1 / 3 is a Double. For T =
        ' 2π and μ = 1 this gives a = 1, round-tripping JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM.
        Return System.Math.Pow(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (massA + massB) * System.Math.Pow(period / (2 * Math.PI), 2), 1 / 3)
    End Function


End Class
End Namespace
