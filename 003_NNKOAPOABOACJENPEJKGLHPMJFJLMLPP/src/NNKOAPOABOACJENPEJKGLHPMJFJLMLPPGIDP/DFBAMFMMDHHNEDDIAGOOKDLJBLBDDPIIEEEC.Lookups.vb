' Helpers for a simulation that keeps its bodies in a 1-based array and renders with the TV3D
' engine. Lookups search that array linearly for a catalogue ID, a case-insensitive name, or a
' planet in the active simulation, using its upper bound as the count. The rest is standalone
' maths: temperature and power-law formulas, inclusive point-in-rectangle tests, and vector,
' matrix and quaternion helpers. They keep no state of their own, apart from reading the camera
' position and a few module-level values.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

    ''' <summary>
    ''' Linear scan over slots 1 to the count for a matching HipID. Returns the first matching
    ''' index, or 0 when there is none; slot 0 is never checked, so 0 cannot be a real hit.
    ''' </summary>
    Public Function EKAADNICDEAEFMEAAIAIPGJMDIHCHEJLLJOH(ByVal hipId As Integer) As Integer

        Dim i As Integer
        For i = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).HipID = hipId Then
                Return i
            End If
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Compares both sides lowered, so "MARS" matches "Mars". Returns the first match, or Nothing.
    ''' A Nothing name fails at ToLower before the search starts.
    ''' </summary>
    Public Function KDPGCCAOEMDAHFAJJNMKCOPIBLENHHGLNLJI(ByVal name As String) As Body
        name = name.ToLower
        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Name.ToLower = name Then
                Return HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            End If
        Next i
        Return Nothing
    End Function

    Public Function FHCAEPKBJMOPPDPAHAMGNHADEFIBNDKJOCOE(ByVal flux As Double, ByVal albedo As Double) As Double

        ' Fourth root of the absorbed flux divided by a fixed constant. An albedo of 1 gives 0,
        ' and an albedo above 1 gives a negative base, so the result is NaN.
        Dim temperature As Double =
            ((1 - albedo) * flux / 0.000000226816) ^ 0.25

        Return temperature
    End Function

    Public Function FHCAEPKBJMOPPDPAHAMGNHADEFIBNDKJOCOE(ByVal flux As Double, ByVal albedo As Double, ByVal emissionFactor As Double, ByVal absorption As Double) As Double

        Dim temperature As Double =
            ((1 - albedo) * flux * (1 - OOHEJKPPJJKLKNGFCCPPGODMGNCPIEOPJJHC * absorption) / (0.000000226816 * (1 - 0.5 * emissionFactor))) ^ 0.25

        Return temperature
    End Function

    Public Function JIPMJCNMCBKMNGLNIEJGKDFBJKKELIMCJIOE(ByVal radius As Double, ByVal mass As Double, ByVal distance As Double) As Double

        ' Clamps zero or negative distances to a tiny positive value, so the division below never
        ' divides by zero.
        If distance <= 0 Then distance = 0.00000001

        Dim scaledMass As Double = mass * 1000
        ' Grows with the square of the scaled mass and the fourth power of radius, and falls with
        ' the square of distance. For example, mass 2, radius 1 and distance 1 give 2000² × K × 1
        ' / 1e6 = 4K, where K is the module value.
        Dim result As Double =
            (scaledMass * scaledMass * NHNFNDGPLFJPIIJGOKLDFGFFMBNNMBBCFEHA * (radius * radius * radius * radius) / (distance * distance * 1000000))

        Return result
    End Function

    ''' <summary>
    ''' Same case-insensitive scan as the Body lookup above, but returns the 1-based index, with 0
    ''' for not found.
    ''' </summary>
    Public Function LGFEDBBFBKOPPJACIMGNJNDOJGNNKKLFKBPI(ByVal name As String) As Integer
        name = name.ToLower

        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Name.ToLower = name Then
                Return i
            End If
        Next i
        Return 0
    End Function

    Public Function BIBMDAMOGEIAGDDLDKPHPCBJLHMGGFFDDKBA(ByVal planetId As Integer) As Integer

        ' Each body matches only if its planet ID equals planetId and the simulation entry it
        ' points to has the active simulation's ID. This keeps bodies from other simulations from
        ' being returned.
        Dim simID As Integer = EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetActiveSimulation
        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).DANEFOPBDGFCGFCPALEBELJBEFFBOMFGGHBE = planetId And CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).AFGBJHFOFJLLPMGNDLOLHNENOHKAHAFNPHNJ).HJJIMDMGGMBLPHDOEJBMLJLPADCCDHBPHDCP = simID Then
                Return i
            End If
        Next i
        ' On no match a message is logged, and the function then ends without Return, so VB
        ' returns the Integer default 0, the same not-found value used by the other lookups.
        JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Debug: deletePlanet(" & planetId, Nothing)

    End Function

    ''' <summary>
    ''' Tests whether (x, y) lies inside the box spanned by two corners given in either order, with
    ''' the edges counted as inside. The flags start False, so each axis passes only if its range
    ''' check sets it.
    ''' </summary>
    Public Function JHJKCDBPMOEDEJDGCHKLGBDLALPMAJLLKHHH(ByVal x As Single, ByVal y As Single, ByVal obj1vertex As VectorMath.DVector3, ByVal obj2vertex As VectorMath.DVector3) As Boolean
        Dim flag1, flag2 As Boolean
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(616) Then
        Else
            flag1 = False
            flag2 = False
            If obj1vertex.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM < obj2vertex.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
                If x >= obj1vertex.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM And x <= obj2vertex.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
                    flag1 = True
                End If
            Else
                If x <= obj1vertex.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM And x >= obj2vertex.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
                    flag1 = True
                End If
            End If
        End If

        ' The y range is checked the same way; both axes must pass for True.
        If obj1vertex.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP < obj2vertex.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP Then
            If y >= obj1vertex.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP And y <= obj2vertex.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP Then
                flag2 = True
            End If
        Else
            If y <= obj1vertex.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP And y >= obj2vertex.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP Then
                flag2 = True
            End If
        End If


        Return flag1 And flag2

    End Function

    ''' <summary>
    ''' Same inclusive box test as the DVector3 version, using Point corners.
    ''' </summary>
    Public Function GHHBIOICALPGGCHEMHDFLMKBPEBHKLJILKFO(ByVal x As Single, ByVal y As Single, ByVal obj1vertex As Point, ByVal obj2vertex As Point) As Boolean
        Dim flag1, flag2 As Boolean
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(620) Then
        Else
            flag1 = False
            flag2 = False
            If obj1vertex.X < obj2vertex.X Then
                If x >= obj1vertex.X And x <= obj2vertex.X Then
                    flag1 = True
                End If
            Else
                If x <= obj1vertex.X And x >= obj2vertex.X Then
                    flag1 = True
                End If
            End If
        End If

        If obj1vertex.Y < obj2vertex.Y Then
            If y >= obj1vertex.Y And y <= obj2vertex.Y Then
                flag2 = True
            End If
        Else
            If y <= obj1vertex.Y And y >= obj2vertex.Y Then
                flag2 = True
            End If
        End If


        Return flag1 And flag2
    End Function


    Public Function NMMCMNJMAADNNFKCKOANBBLNEPOEPMNPANMA() As Double
        ' The first factor is shared by both products, so the result is that factor times the sum
        ' of the other two, divided by the last module value.
        Return (NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.AJPMGIFEAFGPJNGMDMGEMFHJKBPAACCDMFNA * NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.EAJGJGBEGHKBPNGDOOMJMGMEKIDEGKIKOFEB + NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.AJPMGIFEAFGPJNGMDMGEMFHJKBPAACCDMFNA * NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.OLIAAIEMMPDJPEEPJPMKADMLMLFGJJIAOPMO) / POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HDOCEHPOMMFANKBMLBPAPAPHLJANBCFECHIK
    End Function

    Public Function IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() As Integer
        Try
            ' Gives the highest usable index, which callers use as the count of the 1-based array.
            ' If the array is Nothing the call throws, and 0 is returned so that loops over 1 To
            ' count do not run.
            Return HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO.GetUpperBound(0)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function GKHJMKKLJMLIGOIPBJEABCDPGMNCIPMJBEHH() As Integer
        Try
            ' Same guarded upper-bound count for the second array.
            Return NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL.GetUpperBound(0)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Turns the mesh about its own left axis so its front faces the camera as far as that axis
    ''' allows. Rows one, two and three of the matrix are filled with the new up, front and left
    ''' vectors.
    ''' </summary>
    Public Sub GEBAJCPCBBEJGCOPFJOAMGKKMPMCPHODKOMK(ByVal mesh As MTV3D65.TVMesh)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(624) Then
        Else
            Dim mat As New MTV3D65.TV_3DMATRIX
            Dim v2Left, v2Up, v2Front,
                v2CamPos, projVec As MTV3D65.TV_3DVECTOR
            Dim dot As Single
            mesh.GetBasisVectors(v2Left, v2Up, v2Front)
            TVVec3Normalize(v2Left, v2Left)
            TVVec3Normalize(v2Up, v2Up)
            TVVec3Normalize(v2Front, v2Front)
            mat.m44 = 1
            mat.m31 = v2Left.x
            mat.m32 = v2Left.y
            mat.m33 = v2Left.z
            ' Projects the camera position onto the line through the mesh along the left axis. The
            ' division by the squared length is 1 after normalising, but keeps the projection
            ' correct for any length.
            dot = TVVec3Dot(LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetPosition - mesh.GetPosition, v2Left) / TVVec3Dot(v2Left, v2Left)
            projVec = mesh.GetPosition + dot * v2Left
            ' The vector from the projected point to the camera is perpendicular to the left axis,
            ' so crossing it with left gives an up vector, and left × up gives a front vector,
            ' forming an orthogonal basis.
            v2CamPos = LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetPosition - projVec
            TVVec3Normalize(v2CamPos, v2CamPos)
            TVVec3Cross(v2Up, v2CamPos, v2Left)
            TVVec3Cross(v2Front, v2Left, v2Up)
            mat.m11 = v2Up.x
            mat.m12 = v2Up.y
            mat.m13 = v2Up.z
            mat.m21 = v2Front.x
            mat.m22 = v2Front.y
            mat.m23 = v2Front.z
            mesh.SetRotationMatrix(mat)
        End If
    End Sub

    ''' <summary>
    ''' Inverts q1 and multiplies the result by q2, giving the rotation that takes q1's orientation
    ''' to q2's in the engine's multiply order.
    ''' </summary>
    Public Function NHELMGKLIJIIHLJNCIOOKJAKOMGBFCPMLCDD(ByVal q1 As MTV3D65.TV_3DQUATERNION, ByVal q2 As MTV3D65.TV_3DQUATERNION) As MTV3D65.TV_3DQUATERNION
        Dim r1 As New MTV3D65.TV_3DQUATERNION
        Dim q As New MTV3D65.TV_3DQUATERNION
        TVQuaternionInverse(q, q1)
        TVQuaternionMultiply(r1, q, q2)
        Return r1
    End Function

    ''' <summary>
    ''' Builds the rotation that turns v2First onto v2Second. Acos of the dot product is only
    ''' correct for unit vectors, so callers should pass normalised vectors.
    ''' </summary>
    Public Function JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(ByVal v2First As MTV3D65.TV_3DVECTOR, ByVal v2Second As MTV3D65.TV_3DVECTOR) As MTV3D65.TV_3DMATRIX
        Dim angle As Single
        angle = Math.Acos(VDotProduct(v2First, v2Second))
        Dim mat As New MTV3D65.TV_3DMATRIX
        Dim axis As MTV3D65.TV_3DVECTOR
        TVVec3Cross(axis, v2First, v2Second)
        ' Antiparallel vectors give a zero cross product, so an axis is taken from X instead, or
        ' from Y when v2First lies along X. A 180° turn about that perpendicular axis still flips
        ' v2First onto v2Second.
        If TVVec3Dot(axis, axis) = 0 Then TVVec3Cross(axis, v2First, KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(1, 0, 0))
        If TVVec3Dot(axis, axis) = 0 Then TVVec3Cross(axis, v2First, KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, 1, 0))
        TVMatrixRotationAxis(mat, axis, CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(angle))
        ' Parallel vectors give angle 0, and NaN comes from the Acos above. Both
        ' fall back to identity.
        If angle = 0 Or Single.IsNaN(angle) Then
            TVMatrixIdentity(mat)
        End If
        Return mat
    End Function

    ''' <summary>
    ''' Rotates in two steps that are then combined. First v2First is turned onto the horizontal
    ''' projection of v2Second (y set to 0), then that result is turned onto v2Second itself. rot1
    ''' is applied before rot2.
    ''' </summary>
    Public Function DPNFLOPGJMBDPKCNIECNBDJIAIGJDIGDHBPI(ByVal v2First As MTV3D65.TV_3DVECTOR, ByVal v2Second As MTV3D65.TV_3DVECTOR) As MTV3D65.TV_3DMATRIX

        Dim angle As Single

        Dim rot1, rot2, resultmat As MTV3D65.TV_3DMATRIX
        Dim axis, onPlaneVector As MTV3D65.TV_3DVECTOR

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(628) Then
        Else
            Dim onPlaneNormal As MTV3D65.TV_3DVECTOR = KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(v2Second.x, 0, v2Second.z)
            TVVec3Normalize(v2First, v2First)
            TVVec3Normalize(onPlaneNormal, onPlaneNormal)

            ' v2First and the horizontal direction are both normalised, so this Acos is valid. The
            ' later Acos uses v2Second as given, so it also needs to be unit length.
            angle = Math.Acos(VDotProduct(v2First, onPlaneNormal))
            axis = VCrossProduct(v2First, onPlaneNormal)
            TVMatrixRotationAxis(rot1, axis, CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(angle))
            TVVec3TransformCoord(onPlaneVector, v2First, rot1)
        End If

        TVVec3Normalize(onPlaneVector, onPlaneVector)

        angle = Math.Acos(VDotProduct(onPlaneVector, v2Second))

        axis = VCrossProduct(onPlaneVector, v2Second)

        TVMatrixRotationAxis(rot2, axis, CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(angle))

        TVMatrixMultiply(resultmat, rot1, rot2)

        Return resultmat

    End Function

    ''' <summary>
    ''' Returns objpos unchanged when that component is 0. Otherwise it applies mat to the converted
    ''' position by putting it into a translation matrix and reading row four of the product.
    ''' </summary>
    Public Function HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(ByVal objpos As VectorMath.DVector3, ByVal mat As MTV3D65.TV_3DMATRIX) As VectorMath.DVector3
        If objpos.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI = 0 Then Return objpos
        Dim newmat As New MTV3D65.TV_3DMATRIX
        Dim objWc As VectorMath.DVector3 = objpos.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN
        Dim result As VectorMath.DVector3
        Dim translationmat As MTV3D65.TV_3DMATRIX
        TVMatrixTranslation(translationmat, objWc.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, objWc.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, objWc.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        'get new post-rotation xyz, taken from planet's center
        TVMatrixMultiply(newmat, translationmat, mat)
        ' With row vectors, row four of translation × mat is the translation point transformed by
        ' mat, including any translation mat has.
        result = New VectorMath.DVector3(newmat.m41, newmat.m42, newmat.m43)
        result = result.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN
        ' The result is converted back, then rescaled by the component read from the input, so the
        ' output keeps that component from objpos.
        Return result.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(objpos.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI)
    End Function

End Module
End Namespace
