' Works on a 1-based list of bodies read through HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO and counted
' by IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM, offering per-index checks, velocity scaling and a
' collision-handling path. FDCDNPBGOINBKIFJMDPFAIFNNFBPEFCPEIKJ derives a unit normal from two
' bodies' current and predicted offsets and draws them as debug lines.
' JPABFCJIBNCDGDDGKBEKGLNNBEBCPHMLIDLJ and HCPJOHFIDABKJIPCLBEKKBADBGHMCMIPHKFD turn that normal
' into a rotation matrix together with the downward vector (0, -1, 0). The first applies the
' matrix to every other body through JDBHICHNKALNMIKMAMKOBFJHHJDFIOKJHGNN, and the second sets it
' on the first body's mesh. Each collision method first checks
' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF with its own number and requires both indices to pass
' HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM.
Imports System.Math
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
    Dim CLNBCMLMCKIHGOPACOBGBCJJPOAEHJLPKDEJ As MTV3D65.TV_3DVECTOR
    Dim OMBAKHKFLDKOEPNHJPJJKFIGINBFOHEOLAAK() As PENEDIBMHKDGFPCKLLADPFFAPELIKHLCBHEM
    Dim BIGIEACELFAJOGGCEHEBLGKADJCMKFEGCIJP As Integer
    Dim GOOLLIHLEJKHANLCDLEBFBPAPJPDMIPNJAOJ As MTV3D65.TVMesh()
    Dim NEDCILKFNNIJDPGGGHOINHPGHKBPAHNMNDLH As Integer
    Dim AIEIMHHKCEJGPNNEJGDFCFPAHLPMLHPDABOL As Boolean = True
    Public BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CPHCGLDIADECPIFFCNJANKPDOFKJMJIMCPJI
    Public GIMHIJGJHLHNGOKEAICDEHHEGJLMLFFGIAOL As Single
    Public JMLEIAGFONPPDALHGELFKENKDHKEODJPLLPM As Single
    Public KJENOBEHKLFHEAKGDEIPMFHMBAJHKONMAJPP As Boolean = False
    Public FIADCDJMGADGOHMJGKEHKOAOPNNAFJLBHOIJ As Boolean = False
    Public FLDOOGMOJOAIGOBAHBGCDPMDFHLAFIJNOBCL As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Public JONKKNEOFMPPJGEDHGIMBOOHMFNBFMOFLOAN As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Public HNMMALFOKLHBNOFFNHEJLCAMFKOEPHLFADDD As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Public DPBGIGKKEFFKCHPBBKKACEMEMJKCGODJMDKL As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Public JMOJHACJGPLFJGDKNDOMMHDMICICAMBOKNII As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Public IPLKNDNBDNEFDHNGJMAGGAOJOBODPNNMNJDE As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Public PEAJGIJBBDFDEGAENDOEKCJPGCEJACNODMND As Double
    Public MNOIMFHACKCPKCOMILAPIICNKBOMGFDNBKOP As Double

    ''' <summary>
    ''' Walks every body index from 1 to the count returned by IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM.
    ''' For each index other than the one read from PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI, it calls
    ''' GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB with that body first and the selected body second. With
    ''' a count of zero nothing runs, and a selected index outside the range means every body is
    ''' visited.
    ''' </summary>
    Public Sub AFEHJBKBAOCEHFDCPGAGIPKNJBNJEJDCBPOH()
        Dim selectedIndex As Integer = IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI
        For index As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If Not index = selectedIndex Then
                GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(index, selectedIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only bodies whose PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ flag is True get their velocity
    ''' replaced by the result of AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with factor. The same factor
    ''' is then passed once, after the loop, to BBKBHGDLKEMBCFPLEPLLONPKFLKGDLAADDKF, even when no
    ''' body qualified.
    ''' </summary>
    Public Sub HJAFFOKEPAFKDHNNFFKIJKDFHCAILBEJIGFJ(factor As Single)
        For index As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True Then
                HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).Velocity = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).Velocity.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(factor)
            End If
        Next
        NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.BBKBHGDLKEMBCFPLEPLLONPKFLKGDLAADDKF(factor)
    End Sub

    ''' <summary>
    ''' Passes the value from OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH to
    ''' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL, together with IENEEKIOBABGPHPMFJCOJPBNJPAANKEHLNLD,
    ''' fifteen times that value, then 0 and 1. The Double result is narrowed to Single. For
    ''' example, if IENEEKIOBABGPHPMFJCOJPBNJPAANKEHLNLD is 2, the second and third arguments are 2
    ''' and 30.
    ''' </summary>
    Public Function EOGEFBEFDEIFAKGOHCPKLGBGCAFCPEFKBNAC() As Single
        Return CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IENEEKIOBABGPHPMFJCOJPBNJPAANKEHLNLD, IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IENEEKIOBABGPHPMFJCOJPBNJPAANKEHLNLD * 15, 0, 1))
    End Function

    ''' <summary>
    ''' Returns True only for an index from 1 to the body count whose
    ''' PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ and MKFPKPFLFAPILCNOBGBFEFCDLFIJALOMHFBH flags are both
    ''' set. Zero, negative values and indexes past the count give False without reading the list,
    ''' because the list read is nested inside the range test.
    ''' </summary>
    Public Function AAPBGOJCLMECCJNONANKJMNHMEDICMEODLAB(bodyIndex As Integer) As Boolean
        ' And does not short-circuit, so the count is fetched even when bodyIndex is not positive.
        If bodyIndex > 0 And bodyIndex <= IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() Then
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ And HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).MKFPKPFLFAPILCNOBGBFEFCDLFIJALOMHFBH Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Performs the same range test and two-flag test as AAPBGOJCLMECCJNONANKJMNHMEDICMEODLAB, so
    ''' it gives the same result for every index.
    ''' </summary>
    Public Function GCEICGPGMJAOLMPBAAMHHPNMLILCIKJDHGPE(bodyIndex As Integer) As Boolean
        If bodyIndex > 0 And bodyIndex <= IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() Then
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ And HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).MKFPKPFLFAPILCNOBGBFEFCDLFIJALOMHFBH Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' A looser test than the two above, since only PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ is
    ''' checked. AndAlso skips the count call when bodyIndex is not positive. The collision methods
    ''' below use this test to accept both bodies.
    ''' </summary>
    Public Function HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex As Integer) As Boolean
        If bodyIndex > 0 AndAlso bodyIndex <= IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() Then
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Derives a unit vector perpendicular to both the current offset from the first body to the
    ''' second and the offset to the second body's predicted position. It then draws the three
    ''' vectors as debug lines from the first body's position and returns the normal.
    ''' </summary>
    Public Function FDCDNPBGOINBKIFJMDPFAIFNNFBPEFCPEIKJ(firstIndex As Integer, secondIndex As Integer) As VectorMath.DVector3
        Dim relativePosition As VectorMath.DVector3
        Dim predictedOffset As VectorMath.DVector3
        Dim positionDirection As MTV3D65.TV_3DVECTOR
        Dim predictedDirection As MTV3D65.TV_3DVECTOR
        Dim crossProduct As New MTV3D65.TV_3DVECTOR
        Dim collisionNormal As VectorMath.DVector3

        ' The computation runs only while IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1716) is False.
        ' Inside it, both bodies must pass HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM, and the second
        ' body's CMBAALBCAOALPGKMEIMKCGIIIHELPNAAPNDA must be nonzero, or the function returns
        ' Nothing.
        If Not NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1716) Then
            If Not (HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(firstIndex) = True And HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(secondIndex) = True) Then Return Nothing
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(secondIndex).CMBAALBCAOALPGKMEIMKCGIIIHELPNAAPNDA = 0 Then Return Nothing

            relativePosition = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(secondIndex).Position - HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Position
            Dim targetPosition As VectorMath.DVector3 = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(secondIndex).Position
            Dim relativeVelocity As VectorMath.DVector3 = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(secondIndex).Velocity - HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Velocity
            ' The prediction starts from the second body's position and adds the velocity relative
            ' to the first body, passed through AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with 1000.
            ' The predicted offset therefore differs from the current one whenever that term is
            ' not zero.
            Dim predictedPosition As VectorMath.DVector3 = targetPosition + relativeVelocity.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(1000)
            predictedOffset = predictedPosition - HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Position
            Dim normalizedPosition As VectorMath.DVector3 = relativePosition.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN
            positionDirection = normalizedPosition.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA
            Dim normalizedOffset As VectorMath.DVector3 = predictedOffset.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN
            predictedDirection = normalizedOffset.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA
            Dim origin As MTV3D65.TV_3DVECTOR = KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, 0, 0)
        End If

        ' Equal offsets would give two identical directions, whose cross product has no length.
        ' That case takes the fixed DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD vector instead.
        If relativePosition <> predictedOffset Then
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Cross(crossProduct, positionDirection, predictedDirection)
            Dim crossVector As New VectorMath.DVector3(crossProduct)
            collisionNormal = crossVector.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN
        Else
            collisionNormal = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD
        End If

        ' Each debug line starts at the first body's position and is labelled with its index plus
        ' a text from KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL. The current offset is drawn with
        ' colour -1, the predicted offset in fuchsia, and the normal, after
        ' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with 1e9, in red.
        JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.GPBOALLJLKCAOFDPKKCGKCGMKGMJPDMNEHAJ(firstIndex.ToString & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122056), HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Position, relativePosition, -1)
        JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.GPBOALLJLKCAOFDPKKCGKCGMKGMJPDMNEHAJ(firstIndex.ToString & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122078), HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Position, predictedOffset, Color.Fuchsia.ToArgb)
        JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.GPBOALLJLKCAOFDPKKCGKCGMKGMJPDMNEHAJ(firstIndex.ToString & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122100), HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Position, collisionNormal.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(1000000000), Color.Red.ToArgb)


        Return collisionNormal

    End Function

    ''' <summary>
    ''' After the IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1720) check and the validity test, the
    ''' collision normal and the downward vector (0, -1, 0) go to
    ''' JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK to build a matrix. Every body except the first is then
    ''' moved through JDBHICHNKALNMIKMAMKOBFJHHJDFIOKJHGNN with that matrix.
    ''' </summary>
    Public Sub JPABFCJIBNCDGDDGKBEKGLNNBEBCPHMLIDLJ(firstIndex As Integer, secondIndex As Integer)

        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1720) Then Exit Sub

        If HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(firstIndex) = True And HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(secondIndex) = True Then
            Dim collisionNormal As VectorMath.DVector3 = FDCDNPBGOINBKIFJMDPFAIFNNFBPEFCPEIKJ(firstIndex, secondIndex)
            Dim collisionDirection As MTV3D65.TV_3DVECTOR = collisionNormal.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA
            Dim directionVector As New VectorMath.DVector3(collisionDirection)
            ' A zero EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI means the normal gave no usable
            ' direction, so the method logs the message and stops before any matrix is built.
            If directionVector.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI = 0 Then
                JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("COllided objects didn't have a direction vector", False)
                Exit Sub
            End If


            Dim rotationMatrix As New MTV3D65.TV_3DMATRIX
            rotationMatrix = JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(collisionDirection, KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, -1, 0))
            ' Only firstIndex is skipped, so the second body is moved along with all the rest.
            For index As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                If Not index = firstIndex Then
                    Dim otherBody = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index)
                    JDBHICHNKALNMIKMAMKOBFJHHJDFIOKJHGNN(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex), otherBody, rotationMatrix)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves otherBody relative to centerBody. Its position offset and its velocity relative to
    ''' centerBody each go through HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG with the matrix and are then
    ''' added back, so centerBody's position and velocity serve as the origin. For example, with
    ''' centerBody at (5, 0, 0) and otherBody at (6, 0, 0), only the offset (1, 0, 0) is transformed
    ''' before the 5 on x is restored.
    ''' </summary>
    Public Sub JDBHICHNKALNMIKMAMKOBFJHHJDFIOKJHGNN(ByRef centerBody As Body, ByVal otherBody As Body, ByVal rotationMatrix As MTV3D65.TV_3DMATRIX)

        Dim relativePosition As VectorMath.DVector3 = otherBody.Position - centerBody.Position
        relativePosition = HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(relativePosition, rotationMatrix)
        otherBody.Position = relativePosition + centerBody.Position

        Dim relativeVelocity As VectorMath.DVector3 = otherBody.Velocity - centerBody.Velocity
        relativeVelocity = HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(relativeVelocity, rotationMatrix)
        otherBody.Velocity = relativeVelocity + centerBody.Velocity

    End Sub

    ''' <summary>
    ''' Turns the first body's mesh rather than moving the other bodies. The matrix comes from
    ''' JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK with (0, -1, 0) first and the collision direction
    ''' second, the reverse order of JPABFCJIBNCDGDDGKBEKGLNNBEBCPHMLIDLJ. It is passed to
    ''' SetRotationMatrix on the mesh that DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI returns for the
    ''' body's HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF value.
    ''' </summary>
    Public Sub HCPJOHFIDABKJIPCLBEKKBADBGHMCMIPHKFD(firstIndex As Integer, secondIndex As Integer)
        If NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1724) Then Return


        If HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(firstIndex) = True And HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(secondIndex) = True Then
            Dim collisionNormal As VectorMath.DVector3 = FDCDNPBGOINBKIFJMDPFAIFNNFBPEFCPEIKJ(firstIndex, secondIndex)
            Dim collisionDirection As MTV3D65.TV_3DVECTOR = collisionNormal.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA
            Dim directionVector As New VectorMath.DVector3(collisionDirection)
            ' Uses the same guard as JPABFCJIBNCDGDDGKBEKGLNNBEBCPHMLIDLJ: a zero length logs the
            ' message and returns before the mesh is changed.
            If directionVector.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI = 0 Then
                JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("COllided objects didn't have a direction vector", False)
                Return
            End If


            Dim rotationMatrix As New MTV3D65.TV_3DMATRIX
            rotationMatrix = JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, -1, 0), collisionDirection)
            Dim downVector As New MTV3D65.TV_3DVECTOR
            downVector = KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, -1, 0)
            Dim toVector, fromVector As MTV3D65.TV_3DVECTOR
            fromVector = downVector
            toVector = collisionDirection
            Dim angle As Single = CSng(Math.Acos(CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.VDotProduct(fromVector, toVector)))
            Dim rotationAxis As New MTV3D65.TV_3DVECTOR
            ' The axis is the cross product of the downward vector and the collision direction.
            ' For a direction of (1, 0, 0) it is (0, 0, 1), and it is zero when the direction
            ' points straight up or straight down.
            CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Cross(rotationAxis, downVector, collisionDirection)
            Dim axisVector As New VectorMath.DVector3(rotationAxis)

            ' The axis is only drawn, in green-yellow from the first body's position after
            ' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with 1e9. The matrix below does not depend on
            ' it.
            JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.GPBOALLJLKCAOFDPKKCGKCGMKGMJPDMNEHAJ(firstIndex.ToString & NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(122360), HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).Position, axisVector.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(1000000000), Color.GreenYellow.ToArgb)
            DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF).SetRotationMatrix(rotationMatrix)

        End If
    End Sub

    ''' <summary>
    ''' Packs the six arguments, in order, into a new CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH record.
    ''' The Double goes to PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, and the five Singles go to
    ''' ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF, ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL,
    ''' LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA, OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD and
    ''' AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI.
    ''' </summary>
    Public Function DNJGGKNAOIIDKMNMBLIOEDPCCDNMLEILLEDI(firstValue As Double, secondValue As Single, thirdValue As Single, fourthValue As Single, fifthValue As Single, sixthValue As Single) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH

        Return New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH With {
            .PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = firstValue,
            .ILCLIHBPCGBKNCAJMBJKMJHGMOAGMJAPKODF = secondValue,
            .ALPABLIFPHEFPBEMIKDACILKANGAEHFNMIOL = thirdValue,
            .LENICIFNGOIOKGPEGLAOBDEAMOPFDIPDDHAA = fourthValue,
            .OIDKJCLBFIKOBCMAGGLAIIAILENAJCMFFAOD = fifthValue,
            .AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI = sixthValue
        }

    End Function

End Class

End Namespace
