Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN

    '   These two functions are for creating the initial conditions for orbiting bodies.
    Public Function OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL(ByVal orbit As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH, ByVal primaryMass As Double, ByVal secondaryMass As Double) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB
        ' Returns a state whose BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO part is a position and whose
        ' GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI part is a velocity, both relative to the primary;
        ' callers add the parent's own Position and Velocity to them.
        Dim semiMajorAxis, cosE, cosInclination, cosNode, cosPeriapsis, cosPeriapsisCosInclination As Double
        Dim delta, aux, eccentricity, eccentricAnomaly, angularRate, tolerance, mu As Double
        Dim inclination, meanAnomaly, ascendingNode, periapsisArgument As Double
        Dim sinE, sinInclination, sinNode, sinPeriapsis, sinPeriapsisCosInclination As Double
        Dim px, py, pz, qx, qy, qz As Double
        Dim perifocalX, perifocalY, perifocalVelocityX, perifocalVelocityY As Double
        Dim result As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB

        ' The element decoding and the Kepler solution run only when
        ' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1740) returns False.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1740) Then
            ' When this flag is set, the semi-major axis is derived from
            ' JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM and both masses through
            ' BABHHDMJCOIPOBHJNLKLOAEHDMENMCIDGPGI, and the flag is cleared on this orbit value so
            ' the stored axis is used afterwards.
            If orbit.GCDGCGHJDHEJBEFONGJDIFEKIBHDMMKHKJFP Then
                orbit.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = BABHHDMJCOIPOBHJNLKLOAEHDMENMCIDGPGI(orbit.JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM, primaryMass, secondaryMass)
                orbit.GCDGCGHJDHEJBEFONGJDIFEKIBHDMMKHKJFP = False
            End If
            ' Must come after the semi-major axis step and before the fields are read, because the
            ' eccentricity used below is the one HHAGEKBJPBOBFOIOCAKDGDEDNHGPFBFDJNMH returns.
            orbit = HHAGEKBJPBOBFOIOCAKDGDEDNHGPFBFDJNMH(orbit)

            'SEMI MAJOR AXIS AND ECCENTRICITY
            semiMajorAxis = orbit.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA
            eccentricity = orbit.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF
            ' Each angle goes through HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI; the results feed
            ' Math.Sin and Math.Cos, which take radians.
            inclination = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL)
            periapsisArgument = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA)
            ascendingNode = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD)
            meanAnomaly = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI)

            ' Newton's method on E - e·sin E = M, starting from M + e/2; each pass subtracts
            ' f(E)/f'(E) with f'(E) = 1 - e·cos E. For e = 0 the first pass returns E = M and
            ' delta 0, so the loop ends after one iteration.
            eccentricAnomaly = meanAnomaly + eccentricity / 2
            delta = 10000
            tolerance = 0.000001
            aux = 0
            ' The loop ends once two successive estimates differ by at most 1e-6; delta starts at
            ' 10000 so at least one pass always runs.
            While delta > tolerance
                aux = eccentricAnomaly - (eccentricAnomaly - eccentricity * Math.Sin(eccentricAnomaly) - meanAnomaly) / (1 - eccentricity * Math.Cos(eccentricAnomaly))
                delta = Math.Abs(aux - eccentricAnomaly)
                eccentricAnomaly = aux
            End While
            ' mu is the constant BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG times the summed masses;
            ' with secondaryMass 0, as FEPKIKFJPFFMIDEIJNPGKMBNACKCNMKCKLDI passes it, only the
            ' primary's mass counts.
            mu = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (primaryMass + secondaryMass)
            cosE = Math.Cos(eccentricAnomaly)
            sinE = Math.Sin(eccentricAnomaly)
            ' MINOR AXIS
            aux = semiMajorAxis * Math.Sqrt(Math.Abs(1 - eccentricity * eccentricity))
            ' In-plane coordinates measured from the focus, x toward periapsis; at E = 0 this
            ' gives x = a(1 - e), y = 0, the periapsis distance.
            perifocalX = semiMajorAxis * (cosE - eccentricity)
            perifocalY = aux * sinE
        End If

        ' dE/dt = sqrt(mu/a) / (a(1 - e·cos E)), the same as sqrt(mu/a³)/(1 - e·cos E); the two
        ' velocity components are the time derivatives of perifocalX and perifocalY: -a·sin
        ' E·dE/dt and b·cos E·dE/dt.
        angularRate = Math.Sqrt(mu / semiMajorAxis) / (semiMajorAxis * (1 - eccentricity * cosE))
        perifocalVelocityX = -semiMajorAxis * angularRate * sinE
        perifocalVelocityY = aux * angularRate * cosE

        ' P is the unit vector toward periapsis and Q the unit vector 90 degrees ahead in the
        ' orbit plane, built from argument of periapsis, node and inclination. With inclination 0
        ' and argument 0, P = (cos node, sin node, 0) and Q = (-sin node, cos node, 0).
        cosPeriapsis = Math.Cos(periapsisArgument)
        sinPeriapsis = Math.Sin(periapsisArgument)
        cosNode = Math.Cos(ascendingNode)
        sinNode = Math.Sin(ascendingNode)
        cosInclination = Math.Cos(inclination)
        sinInclination = Math.Sin(inclination)
        sinPeriapsisCosInclination = sinPeriapsis * cosInclination
        cosPeriapsisCosInclination = cosPeriapsis * cosInclination
        px = cosPeriapsis * cosNode - sinNode * sinPeriapsisCosInclination
        py = cosPeriapsis * sinNode + cosNode * sinPeriapsisCosInclination
        pz = sinPeriapsis * sinInclination
        qx = -sinPeriapsis * cosNode - sinNode * cosPeriapsisCosInclination
        qy = -sinPeriapsis * sinNode + cosNode * cosPeriapsisCosInclination
        qz = cosPeriapsis * sinInclination

        ' Position = x·P + y·Q and velocity = vx·P + vy·Q, component by component.
        result.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = perifocalX * px + perifocalY * qx
        result.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = perifocalX * py + perifocalY * qy
        result.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = perifocalX * pz + perifocalY * qz
        result.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = perifocalVelocityX * px + perifocalVelocityY * qx
        result.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = perifocalVelocityX * py + perifocalVelocityY * qy
        result.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = perifocalVelocityX * pz + perifocalVelocityY * qz
        Return result
    End Function
    Public Function ALJNHAOKNCKONADFJJIIPKJEBIBCPPGOMFMN(ByVal orbit As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH, ByVal primaryMass As Double, ByVal secondaryMass As Double) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB
        ' Same conversion as OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL, but eccentricity and the four
        ' angles are held as Single, so they are rounded to about seven significant digits before
        ' the trigonometry, and the angular rate is computed inside the gated block.
        Dim semiMajorAxis, cosE, cosInclination, cosNode, cosPeriapsis, cosPeriapsisCosInclination, delta, aux As Double
        Dim eccentricity As Single
        Dim eccentricAnomaly, angularRate, tolerance, mu As Double
        Dim inclination, meanAnomaly, ascendingNode As Single
        Dim px, py, pz, qx, qy, qz, sinE, sinInclination, sinNode, sinPeriapsis, sinPeriapsisCosInclination As Double
        Dim periapsisArgument As Single
        Dim perifocalVelocityX, perifocalX, perifocalVelocityY, perifocalY As Double

        ' Gated on IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1744) being False, in the same way as the
        ' first converter.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1744) Then
            If orbit.GCDGCGHJDHEJBEFONGJDIFEKIBHDMMKHKJFP Then
                orbit.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = BABHHDMJCOIPOBHJNLKLOAEHDMENMCIDGPGI(orbit.JCACPLCHDELOABIOKMFKGELCEFHGNHHALNAM, primaryMass, secondaryMass)
                orbit.GCDGCGHJDHEJBEFONGJDIFEKIBHDMMKHKJFP = False
            End If
            orbit = HHAGEKBJPBOBFOIOCAKDGDEDNHGPFBFDJNMH(orbit)
            semiMajorAxis = orbit.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA
            eccentricity = CSng(orbit.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF)
            inclination = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL))
            periapsisArgument = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA))
            ascendingNode = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD))
            meanAnomaly = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(orbit.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI))

            eccentricAnomaly = meanAnomaly + eccentricity / 2.0
            delta = 10000
            tolerance = 0.000001
            While delta > tolerance
                aux = eccentricAnomaly - (eccentricAnomaly - eccentricity * Math.Sin(eccentricAnomaly) - meanAnomaly) / (1 - eccentricity * Math.Cos(eccentricAnomaly))
                delta = Math.Abs(aux - eccentricAnomaly)
                eccentricAnomaly = aux
            End While
            ' Only primaryMass enters mu here, so secondaryMass reaches this function's result
            ' only through the semi-major axis step.
            mu = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * primaryMass
            cosE = Math.Cos(eccentricAnomaly)
            sinE = Math.Sin(eccentricAnomaly)
            aux = semiMajorAxis * Math.Sqrt(1 - eccentricity * eccentricity)
            perifocalX = semiMajorAxis * (cosE - eccentricity)
            perifocalY = aux * sinE
            angularRate = Math.Sqrt(mu / semiMajorAxis) / (semiMajorAxis * (1 - eccentricity * cosE))
        End If

        ' Velocity and rotation reuse aux as the semi-minor axis and angularRate from inside the
        ' gated block.
        perifocalVelocityX = -semiMajorAxis * angularRate * sinE
        perifocalVelocityY = aux * angularRate * cosE
        cosPeriapsis = Math.Cos(periapsisArgument)
        sinPeriapsis = Math.Sin(periapsisArgument)
        cosNode = Math.Cos(ascendingNode)
        sinNode = Math.Sin(ascendingNode)
        cosInclination = Math.Cos(inclination)
        sinInclination = Math.Sin(inclination)
        sinPeriapsisCosInclination = sinPeriapsis * cosInclination
        cosPeriapsisCosInclination = cosPeriapsis * cosInclination
        px = cosPeriapsis * cosNode - sinNode * sinPeriapsisCosInclination
        py = cosPeriapsis * sinNode + cosNode * sinPeriapsisCosInclination
        pz = sinPeriapsis * sinInclination
        qx = -sinPeriapsis * cosNode - sinNode * cosPeriapsisCosInclination
        qy = -sinPeriapsis * sinNode + cosNode * cosPeriapsisCosInclination
        qz = cosPeriapsis * sinInclination

        Dim result As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB
        result.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = perifocalX * px + perifocalY * qx
        result.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = perifocalX * py + perifocalY * qy
        result.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = perifocalX * pz + perifocalY * qz
        result.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = perifocalVelocityX * px + perifocalVelocityY * qx
        result.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = perifocalVelocityX * py + perifocalVelocityY * qy
        result.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = perifocalVelocityX * pz + perifocalVelocityY * qz
        Return result
    End Function
    ''' <summary>
    ''' Returns the element set with its eccentricity replaced by
    ''' NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(e, 0, 1, 0). Both converters read e only after this
    ''' call, so a change here alters the Kepler solution and the minor axis alike.
    ''' </summary>
    Public Function HHAGEKBJPBOBFOIOCAKDGDEDNHGPFBFDJNMH(ByVal orbit As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        orbit.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(orbit.ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, 0, 1, 0)
        Return orbit
    End Function
    Public Sub FEPKIKFJPFFMIDEIJNPGKMBNACKCNMKCKLDI()
        ' Adds two bodies orbiting body 1. Each element set comes from
        ' DNJGGKNAOIIDKMNMBLIOEDPCCDNMLEILLEDI with literal values, goes through
        ' OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL with body 1's mass as primary and 0 as secondary,
        ' and is then offset by body 1's state.
        Dim newIndex As Integer
        Dim orbit As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        Dim newBody As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EBEKPIOPFCBPKOGAECDMDODLFFCJDLMOEGNE

        ' The whole setup runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1748) returns False.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1748) Then
            orbit = DNJGGKNAOIIDKMNMBLIOEDPCCDNMLEILLEDI(7154510, 0.0010587F, 86.391F, 81.0572F, 120.6806F, 279.1894F)
            Dim state As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB = OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL(orbit, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass, 0)

            ' These four fields are set before registration. The same newBody variable is reused
            ' for the second body, and all four are reassigned there before it is registered
            ' again.
            newBody.IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = 0
            newBody.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122444)
            newBody.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = 1
            newBody.ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122468)

            ' Registration comes first; newIndex is read only afterwards, and that slot is what
            ' receives the computed state.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IDHKNDPNGLGAKOPBHEEAAGMINEMDFCMKCNGD(newBody, False, True, False)
            newIndex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()

            ' The state is relative to the primary, so adding body 1's Position and Velocity puts
            ' the new body in the same frame as body 1.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(newIndex).Position = state.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Position
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(newIndex).Velocity = state.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Velocity

            ' The second body repeats the same sequence with its own elements and strings; state
            ' is overwritten, so the first body's values must already be stored.
            orbit = DNJGGKNAOIIDKMNMBLIOEDPCCDNMLEILLEDI(7156010, 0.0024852F, 74.0399F, 157.0294F, 14.7272F, 203.2039F)
            state = OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL(orbit, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass, 0)

            newBody.IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = 0
            newBody.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122492)
            newBody.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = 1
            newBody.ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122518)

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IDHKNDPNGLGAKOPBHEEAAGMINEMDFCMKCNGD(newBody, False, True, False)
            newIndex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(newIndex).Position = state.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Position
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(newIndex).Velocity = state.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Velocity
        End If
    End Sub
    Public Sub MIHLPJCNKMEPJLCIOCMHPKLNBMCDHBAOMOJC()
        ' Places one body on a fixed orbit (a = 63710100, e = 0.5, inclination 0, periapsis
        ' argument 0, node 45, mean anomaly 0) around the body whose index
        ' LGFEDBBFBKOPPJACIMGNJNDOJGNNKKLFKBPI returns, computing the state inline instead of
        ' calling a converter.
        Dim semiMajorAxis, cosE, cosInclination, cosNode, cosPeriapsis, cosPeriapsisCosInclination As Double
        Dim delta, distance As Double
        Dim aux As Double
        Dim eccentricity As Single
        Dim eccentricAnomaly, angularRate As Double
        Dim parentIndex As Integer
        Dim tolerance, mu As Double
        Dim inclination As Single
        Dim newIndex As Integer
        Dim visViva As Double
        Dim meanAnomaly, ascendingNode As Single
        Dim position As VectorMath.DVector3
        Dim newBody As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EBEKPIOPFCBPKOGAECDMDODLFFCJDLMOEGNE

        ' Unlike the other routines, this one runs when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1752)
        ' returns True.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1752) Then
            semiMajorAxis = 63710100.0
            eccentricity = 0.5F

            Dim px, py, pz, qx, qy, qz, sinE, sinInclination, sinNode, sinPeriapsis, sinPeriapsisCosInclination, speed As Double
            Dim velocity As VectorMath.DVector3
            Dim periapsisArgument As Single
            Dim perifocalVelocityX, perifocalX, perifocalVelocityY, perifocalY As Double
            Dim angleDegrees As Single = 0

            ' angleDegrees is reused to feed each angle through
            ' HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI in turn: 0 for inclination, 0 for periapsis
            ' argument, 45 for node and 0 for mean anomaly.
            inclination = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(angleDegrees)
            angleDegrees = 0
            periapsisArgument = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(angleDegrees)
            angleDegrees = 45
            ascendingNode = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(angleDegrees)
            angleDegrees = 0
            meanAnomaly = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(angleDegrees)

            '1) SOLVE THE POSITION USING KEPLER
            eccentricAnomaly = meanAnomaly + eccentricity / 2.0
            ' With M = 0 and e = 0.5 the guess is 0.25. The first Newton step gives about 0.005
            ' and the next gives about 0, so E converges to 0 and the body starts at periapsis.
            delta = 10000
            tolerance = 0.000001
            While delta > tolerance
                aux = eccentricAnomaly - (eccentricAnomaly - eccentricity * Math.Sin(eccentricAnomaly) - meanAnomaly) / (1 - eccentricity * Math.Cos(eccentricAnomaly))
                delta = Math.Abs(aux - eccentricAnomaly)
                eccentricAnomaly = aux
            End While
            ' The index found here supplies both the mass for mu and the Position and Velocity
            ' offsets applied at the end.
            parentIndex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LGFEDBBFBKOPPJACIMGNJNDOJGNNKKLFKBPI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122542))
            mu = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(parentIndex).Mass
            cosE = Math.Cos(eccentricAnomaly)
            sinE = Math.Sin(eccentricAnomaly)
            aux = semiMajorAxis * Math.Sqrt(1 - eccentricity * eccentricity)
            ' With E = 0: perifocalX = 63710100 × 0.5 = 31,855,050 and perifocalY = 0. The
            ' velocity then lies entirely along Q, with magnitude b·dE/dt, where b ≈ 0.866a.
            perifocalX = semiMajorAxis * (cosE - eccentricity)
            perifocalY = aux * sinE
            angularRate = Math.Sqrt(mu / semiMajorAxis) / (semiMajorAxis * (1 - eccentricity * cosE))
            perifocalVelocityX = -semiMajorAxis * angularRate * sinE
            perifocalVelocityY = aux * angularRate * cosE

            ' Inclination 0 makes pz and qz zero, so the orbit lies in the reference plane. With
            ' node 45, P ≈ (0.7071, 0.7071, 0) and the relative position comes out near
            ' (22,524,900, 22,524,900, 0).
            cosPeriapsis = Math.Cos(periapsisArgument)
            sinPeriapsis = Math.Sin(periapsisArgument)
            cosNode = Math.Cos(ascendingNode)
            sinNode = Math.Sin(ascendingNode)
            cosInclination = Math.Cos(inclination)
            sinInclination = Math.Sin(inclination)
            sinPeriapsisCosInclination = sinPeriapsis * cosInclination
            cosPeriapsisCosInclination = cosPeriapsis * cosInclination
            px = cosPeriapsis * cosNode - sinNode * sinPeriapsisCosInclination
            py = cosPeriapsis * sinNode + cosNode * sinPeriapsisCosInclination
            pz = sinPeriapsis * sinInclination
            qx = -sinPeriapsis * cosNode - sinNode * cosPeriapsisCosInclination
            qy = -sinPeriapsis * sinNode + cosNode * cosPeriapsisCosInclination
            qz = cosPeriapsis * sinInclination

            position.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = perifocalX * px + perifocalY * qx
            position.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = perifocalX * py + perifocalY * qy
            position.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = perifocalX * pz + perifocalY * qz
            velocity.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = perifocalVelocityX * px + perifocalVelocityY * qx
            velocity.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = perifocalVelocityX * py + perifocalVelocityY * qy
            velocity.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = perifocalVelocityX * pz + perifocalVelocityY * qz

            ' These fields are set before the body is registered, as in
            ' FEPKIKFJPFFMIDEIJNPGKMBNACKCNMKCKLDI.
            newBody.IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = 0.00012302464175706443
            newBody.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122556)
            newBody.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = 17375.3
            newBody.ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122578)

            ' The body is registered before newIndex is read, so the state is written into the
            ' slot created by this call.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IDHKNDPNGLGAKOPBHEEAAGMINEMDFCMKCNGD(newBody, False, True, False)
            newIndex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()

            distance = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(parentIndex).Position)
            visViva = 2 / distance - 1 / semiMajorAxis
            speed = Math.Sqrt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(parentIndex).Mass * visViva)
            ' The relative position and velocity are shifted by the parent's state so they sit in
            ' the parent's frame.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(newIndex).Position = position + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(parentIndex).Position
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(newIndex).Velocity = velocity + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(parentIndex).Velocity
        End If
    End Sub
    Public Sub MFMCCOPFIEPAEOHLLMBMKBJNJAEDIDBNIPJM(ByVal index As Integer)
        ' Creates a DustGroup through ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG, passes it the body
        ' index through BAFDIHIJGOHMLBBKDFKEFIMJFBOCBMPJBMCG, and then calls
        ' IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO on the body at that same index.
        Dim created As DustGroup = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG()
        created.BAFDIHIJGOHMLBBKDFKEFIMJFBOCBMPJBMCG(index)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
    End Sub


End Class
End Namespace
