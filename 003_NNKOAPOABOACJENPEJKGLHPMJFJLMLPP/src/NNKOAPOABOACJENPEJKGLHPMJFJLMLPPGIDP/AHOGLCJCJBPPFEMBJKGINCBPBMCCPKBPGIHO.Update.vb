' Moves a set of point elements under the gravity of flagged bodies, retires elements that hit a
' body or pass a speed limit, and draws them through the mini-mesh object em.
' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL is the first pass. For each active element it tests for
' collisions, then sets a new velocity and a stored increment, using either a four-stage
' Runge-Kutta step or a direct inverse-square sum. CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE must run
' after it, because it moves each position from the values the first pass left behind.
' AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI only renders. All three share the element array and its
' active flag CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO

#Region "Base Class"
    ''' <summary>
    ''' The element array is indexed from 0 to OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1 and is left
    ''' out of XML serialization. Each entry holds its own active flag, position, velocity, stored
    ''' acceleration and position increment, which both update passes read and write.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL() As LBOEGBCDMLGDEIGBEKNHCHOLPMCEPANFKBFP 'Elements
    ''' <summary>
    ''' While this is True, a detected hit does not retire the element. The body loop is left early,
    ''' and the element stays active and is still integrated in the same call.
    ''' </summary>
    Private ADDLBFEEGPIPHKGPMDMFBLDPKJNBBKGIBJLH As Boolean '[Not Important] Element Count Has Changed? 


    ''' <summary>
    ''' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL compares this against the current
    ''' MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN value. While this is still the larger one and the other
    ''' flags agree, the pass calls IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO and does nothing else.
    ''' </summary>
    Private ACOJGMIDOJHHLDDHOEGGDNPLHINOPNOJDIJA As Double
    ''' <summary>
    ''' When this is above zero, the pass calls FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL and skips every
    ''' element's collision test and integration. anyActive then stays False, so
    ''' IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO is also called after the loop.
    ''' </summary>
    Private ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA As Double

    ''' <summary>
    ''' This is the first update pass. It is skipped when the 2104 check returns True and does work
    ''' only while PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ is True. Velocities change here; positions
    ''' change only in CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE.
    ''' </summary>
    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2104) = True Then Exit Sub

        Dim distance As Double
        Dim deltaPosition As VectorMath.DVector3
        Dim deltaVelocity As VectorMath.DVector3
        Dim gravity As Double
        Dim acceleration As VectorMath.DVector3
        Dim countChanged As Integer

        Dim anyActive As Boolean = False


        If PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True Then
            ' The condition uses And, not AndAlso, so every operand, including the
            ' MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN call, is evaluated even when an earlier one is
            ' False.
            If MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = True And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.GPOCCOBJGOLJBKNCDHNHAMHLDBEBMJJBAJOA = True And HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = False And ACOJGMIDOJHHLDDHOEGGDNPLHINOPNOJDIJA < DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() Then
                IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
                Exit Sub
            End If

            'Collect Mass Greater Than 0
            If ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA > 0 Then FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL()

            ' Elements whose active flag is False are skipped. They are not collision-tested or
            ' integrated, and they do not count toward anyActive.
            For elementIndex As Integer = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                If GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True Then
                    If ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA > 0 Then
                        'Do Nothing
                    Else

                        ' This gate decides whether the element is processed in this call. It
                        ' passes when the JNMHMMCMLIAALHNFCHNFEOLEPOMBEAHIDOCJ flag is off, or
                        ' when AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL, applied to the stored
                        ' acceleration's EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI times the step with
                        ' the constants 0, 1800, 10 and 1, is at most
                        ' EIHEPIGBHAMMPEOGALACBPMMFCBOFCLHNIMG. Or does not short-circuit, so that
                        ' call is made even when the flag alone decides. An element that fails the
                        ' gate is left untouched and does not mark anyActive.
                        If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JNMHMMCMLIAALHNFCHNFEOLEPOMBEAHIDOCJ Or DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), 0, 1800, 10, 1) <= GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).EIHEPIGBHAMMPEOGALACBPMMFCBOFCLHNIMG Then
                            ' Once the gate passes, this is reset to 1, so the next call compares
                            ' against 1 unless other code changes it.
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).EIHEPIGBHAMMPEOGALACBPMMFCBOFCLHNIMG = 1

                            ' Bodies are indexed from 1 to IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM(),
                            ' unlike the 0-based element array. Only bodies with both
                            ' PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ and
                            ' AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM set are tested.
                            For bodyIndex As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM = True Then

                                    distance = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position)

                                    ' A hit needs the distance to be below the body's
                                    ' JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK value and the body's
                                    ' CBMNCLPLCFDMOGDJKGDEEEIAHANGMDAADMFA flag to be set.
                                    ' distance is overwritten with that value but is not read
                                    ' again before the next body.
                                    If distance < DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).CBMNCLPLCFDMOGDJKGDEEEIAHANGMDAADMFA = True Then
                                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK

                                        ' A hit counts only once the current
                                        ' MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN value has passed
                                        ' the element's BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP.
                                        ' Before that, this body does not retire the element.
                                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP > 0 Then
                                            'COLLISION!!!

                                            If ADDLBFEEGPIPHKGPMDMFBLDPKJNBBKGIBJLH = True Then
                                                'ELEMENT COUNT CHANGED!
                                                countChanged = 1
                                                ' This leaves the body loop without retiring the
                                                ' element, which then goes on to integration below.
                                                Exit For
                                            Else

                                                'ELEMENT COUNT HAS NOT CHANGED!...
                                                em.EnableMiniMesh(elementIndex, False)
                                                ' To retire an element, its mini-mesh at the same
                                                ' index is hidden and its active flag is cleared, so
                                                ' the check below skips integration. The current
                                                ' MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN value is then
                                                ' recorded in FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG.
                                                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = False

                                                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()

                                                ' When EHMKJGEILAEEJNGOMEEEMEAKGAEAIBPLJNJO is set,
                                                ' the hit body is passed to
                                                ' DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI twice, with
                                                ' codes 7 and 13; the second call carries the
                                                ' AAIIHLOGOCGJMOCFKPLJJJJJJKAPAJGPHADJ value.
                                                If EHMKJGEILAEEJNGOMEEEMEAKGAEAIBPLJNJO = True Then
                                                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI(bodyIndex, 7, -1, 1)
                                                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI(bodyIndex, 13, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AAIIHLOGOCGJMOCFKPLJJJJJJKAPAJGPHADJ, 1)
                                                End If


                                                ' Only the first body hit is handled.
                                                Exit For
                                            End If

                                        End If
                                    End If

                                End If

                            Next

                            ' The flag is read again here because a hit in the body loop may have
                            ' cleared it.
                            If GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True Then 'Not Collided / Still On


                                ' Any element that reaches integration stops the pass from calling
                                ' IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO at the end.
                                anyActive = True
                                deltaVelocity = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
                                deltaPosition = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()

                                ' With both flags set, the code takes a classic four-stage
                                ' Runge-Kutta step. For a given position, velocity and sub-step,
                                ' OKCHKFIHGAGNOCIMOLHAFPPMMGFMOLGMAJHM returns the position rate
                                ' OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK and the velocity rate
                                ' OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF.
                                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.ADIOCHNLGFHALONOFHAHPNBONDCEEGOGCONA = True And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.CEPNHLPKFCBBEOLEAEBKKACHDPKHOCKDBGEM = True Then
                                    Dim k1 As VectorMath.KHNGENOFMMLKPOMCFDNCOBMGHMFKOMOHPIGP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKCHKFIHGAGNOCIMOLHAFPPMMGFMOLGMAJHM(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI, 0)
                                    deltaPosition = k1.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK
                                    deltaVelocity = k1.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF

                                    ' Stage 2 is evaluated at the midpoint: position and velocity
                                    ' are moved half a step (step times 0.5) along the stage-1
                                    ' rates.
                                    Dim k2 As VectorMath.KHNGENOFMMLKPOMCFDNCOBMGHMFKOMOHPIGP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKCHKFIHGAGNOCIMOLHAFPPMMGFMOLGMAJHM(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO + deltaPosition * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() * 0.5, GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + deltaVelocity * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() * 0.5, (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() * 0.5))
                                    deltaPosition = k2.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK
                                    deltaVelocity = k2.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF

                                    ' Stage 3 repeats the midpoint evaluation, this time using the
                                    ' stage-2 rates.
                                    Dim k3 As VectorMath.KHNGENOFMMLKPOMCFDNCOBMGHMFKOMOHPIGP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKCHKFIHGAGNOCIMOLHAFPPMMGFMOLGMAJHM(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO + deltaPosition * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() * 0.5, GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + deltaVelocity * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() * 0.5, (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() * 0.5))
                                    deltaPosition = k3.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK
                                    deltaVelocity = k3.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF

                                    ' Stage 4 is evaluated at the full step, using the stage-3
                                    ' rates.
                                    Dim k4 As VectorMath.KHNGENOFMMLKPOMCFDNCOBMGHMFKOMOHPIGP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKCHKFIHGAGNOCIMOLHAFPPMMGFMOLGMAJHM(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO + deltaPosition * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + deltaVelocity * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH())
                                    ' 4/24 equals 1/6, which gives the usual (k1 + 2k2 + 2k3 +
                                    ' k4)/6 weighting; for example, rates 1, 2, 2, 1 average to
                                    ' 10/6 ≈ 1.667. Multiplied by the step, this becomes the
                                    ' position increment that CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE
                                    ' adds later.
                                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).DIDEPGMPDMECIMKCNJLPFJOOMAOPDDPHKCGJ = (4 / 24) * (k1.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK + 2 * (k2.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK + k3.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK) + k4.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK) * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH()
                                    ' The velocity rates get the same weighting but are not
                                    ' multiplied by the step; the result is kept as the element's
                                    ' acceleration.
                                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID = (4 / 24) * (k1.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF + 2 * (k2.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF + k3.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF) + k4.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF)

                                    ' The new velocity is the old one plus the averaged
                                    ' acceleration combined with the step through
                                    ' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL.
                                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH())

                                Else

                                    ' Otherwise a direct inverse-square sum is used, and
                                    ' acceleration is rebuilt from
                                    ' DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD() for each
                                    ' element.
                                    acceleration = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()

                                    For bodyIndex As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM = True Then

                                            distance = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position)

                                            ' A body at zero distance is skipped, because it would
                                            ' cause a division by zero below.
                                            If distance > 0.0 Then
                                                ' The magnitude is
                                                ' BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG times the
                                                ' body's mass over distance squared. For example,
                                                ' when that constant times the mass is 200 at
                                                ' distance 10, the magnitude is 2.
                                                gravity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Mass / (distance * distance)

                                                ' Each axis adds the magnitude times that axis's
                                                ' part of (body - element), divided by distance,
                                                ' which is the unit vector toward the body. With
                                                ' magnitude 2 and the body 10 units away along this
                                                ' axis only, this axis gains 2 and the others gain
                                                ' 0.
                                                acceleration.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = acceleration.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + gravity * (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM) / distance
                                                acceleration.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = acceleration.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + gravity * (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP) / distance
                                                acceleration.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = acceleration.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + gravity * (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK) / distance
                                            End If
                                        End If
                                    Next

                                    ' The acceleration is stored so that the gate above can use it
                                    ' on the next call.
                                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID = acceleration

                                    ' Velocity is updated here, before
                                    ' CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE moves the position, so
                                    ' the new velocity rather than the old one drives this frame's
                                    ' motion.
                                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH())

                                End If
                            End If
                        End If
                    End If
                End If
            Next

            If anyActive = False Then IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
            ' This optional speed cut-off runs after all integration, so it sees the new
            ' velocities.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.OPLFAJAPJNOCAANGPFCPOKBLHMBEJOOHIOCD = True Then
                For elementIndex As Integer = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                    If GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True Then
                        ' An element whose velocity EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI exceeds
                        ' 2997924.58 is retired the same way as a body hit, but without the
                        ' DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI calls.
                        If GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() > 2997924.58 Then
                            em.EnableMiniMesh(elementIndex, False)
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = False
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' This is the second update pass and runs after HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL. It moves
    ''' each active element by the increment or velocity stored there, then calls
    ''' OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC(True).
    ''' </summary>
    Public Sub CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE() '[Update Loop Part 2]
        ' The check works the opposite way from the first pass: this pass runs only when the 2108
        ' check returns True.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2108) = False Then Exit Sub


        For elementIndex As Integer = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
            If GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.ADIOCHNLGFHALONOFHAHPNBONDCEEGOGCONA = True And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.CEPNHLPKFCBBEOLEAEBKKACHDPKHOCKDBGEM = True Then
                    ' The Runge-Kutta path has already scaled DIDEPGMPDMECIMKCNJLPFJOOMAOPDDPHKCGJ
                    ' by the step, so it is added directly.
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO += GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).DIDEPGMPDMECIMKCNJLPFJOOMAOPDDPHKCGJ
                Else
                    ' Otherwise the position moves by the velocity just updated in the first pass,
                    ' combined with the step through AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL.
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO += GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(elementIndex).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH())
                End If
            End If
        Next

        ' This is called after every element has moved, on each call that gets past the 2108
        ' check, even when no element is active.
        OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC(True)
    End Sub



    ''' <summary>
    ''' This draws through em only while PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ is True and does
    ''' nothing else.
    ''' </summary>
    Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI() '[RENDER ELEMENTS]
        If PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True Then
            ' This guards the render call; the update passes use em without this check.
            If em Is Nothing Then Exit Sub
            em.Render()
        End If
    End Sub

#End Region

End Class

End Namespace
