' Picks a body from an indexed collection for the owning object to track, and derives range values
' from that body. The neighbour search ranks other bodies by the distance between their Position
' values and returns the nth closest. The neighbour-based routine uses that result to size a
' distance, then passes the body to the main selection routine. That routine saves the previous
' index, sets the mode field to Target, and pushes the body's Position and a size-based range to
' other members. Releasing saves both index fields, sets them to -99 and sets the mode to Free;
' the range guard in GBFLFDDNKMNNIGBALLFDEIPMPIDKMBFPACAL treats -99 as out of range.
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class ViewCamera

        '<XmlIgnore> Public LMIAECCCODMINOPKJJDHHKCDLFKMECNJLMKC As Boolean

        '<XmlIgnore> Public LKPGJJKOELELDFEFLHIAGJLHCOGBBPIGOPIB As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

        <MethodImpl(MethodImplOptions.NoInlining)> Public Function GLLNPPCDLGAOOIDBJEGDLBMCFFCCHPPLBAPF(ByVal bodyIndex As Integer, Optional ByVal nth As Integer = 1) As Integer
            ' used marks bodies already ranked, so each pass picks a new one. Slots run from 0 to
            ' the count, and slot 0 is never a candidate because the loops start at 1.
            Dim used() As Boolean
            Dim i, pass As Integer
            Dim firstPass As Integer = 0
            Dim lastPass As Integer = 0
            Dim bestDist As Double
            Dim prevDist, dist As Double
            Dim nearest As Integer
            If Not IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1104) Then
                ReDim used(IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
                ' -1 is a sentinel, so the first candidate always replaces it. Because the test is
                ' a strict <, the lowest index wins a tie.
                bestDist = -1.0
                For i = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                    If Not i = bodyIndex Then
                        dist = PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position, HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Position)
                        If (dist < bestDist) Or (bestDist = -1) Then
                            bestDist = dist
                            nearest = i
                        End If
                    End If
                Next
                ' If there is no body other than bodyIndex, nearest keeps its default of 0, and 0
                ' is returned.
                If nth = 1 Then Return nearest
                ' bodyIndex is marked as well as the nearest body, so the later passes skip both
                ' of them without needing an extra test.
                used(nearest) = True
                used(bodyIndex) = True
                firstPass = 2
                lastPass = nth
            End If
            ' Each pass takes the closest body not yet used, so the last pass gives the nth
            ' nearest. Example: with bodies A, B and C at distances 3, 5 and 9 and nth = 3, the
            ' first scan takes A, pass 2 takes B and pass 3 takes C, which is returned.
            For pass = firstPass To lastPass
                prevDist = bestDist
                bestDist = -1.0
                For i = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                    If ((Not i = bodyIndex) And Not used(i)) Then
                        ' Subtracting prevDist shifts every candidate by the same amount, so it
                        ' never changes which body is smallest. From the second pass on, bestDist
                        ' holds this shifted value, not a raw distance.
                        dist = PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position, HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Position) - prevDist
                        If (dist < bestDist) Or (bestDist = -1) Then
                            bestDist = dist
                            nearest = i
                        End If
                    End If
                Next
                used(nearest) = True
            Next
            Return nearest
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub BPPEFJLPAAGIBHMKHGDGJDDMEKPJOANMDNMD(ByVal bodyIndex As Integer, ByVal nth As Integer)
            ' Flag 1108 gates the whole routine. An invalid index only sends message 93574 through
            ' LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA and returns without changing anything.
            If IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1108) Then
                If Not BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex) Then
                    JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(93574), Nothing)
                    Exit Sub
                End If
                Dim distance As Double
                ' A neighbour is searched for only when the count exceeds 1. Otherwise the
                ' distance is ten times the body's value, with no zero guard.
                If NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.EAJGJGBEGHKBPNGDOOMJMGMEKIDEGKIKOFEB() > 1 Then
                    Dim nearest As Integer
                    Dim here, there As DVector3
                    Dim start As DVector3
                    nearest = GLLNPPCDLGAOOIDBJEGDLBMCFFCCHPPLBAPF(bodyIndex, nth)
                    here = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position
                    there = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nearest).Position
                    ' This point lies halfway between this body and the neighbour. With here at 10
                    ' and there at 4 on one axis, start is 7.
                    start = (((there - here) / 2.0) + here)
                    Dim found As Boolean = False
                    ' The first guess is ten times the body's value. It is raised to 1 when it is
                    ' zero because 0 * 1.08 stays 0 and the search could never grow.
                    distance = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 10
                    If distance = 0 Then distance = 1
                    ' The probe moves out from the midpoint along one component until the ratio
                    ' that DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK computes for probe, here and there
                    ' falls below the threshold. distance grows by 8% after every test, including
                    ' the one that passes, so the result is 1.08 times the passing distance: a
                    ' first guess of 10 that passes at once leaves 10.8.
                    Do
                        Dim probe As DVector3 = start
                        probe.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = (start.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + distance)
                        Dim ratio As Single
                        ratio = DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK(probe, here, there)
                        If ratio < ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.DOPKNPIPKCFBMMNDIHLMPACDCLFOHACBMEMA Then found = True Else found = False
                        distance = (distance * 1.08)
                        If found Then Exit Do
                    Loop
                Else
                    distance = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 10
                End If
                ' The body is selected first, and its own size-based range is sent through
                ' DJANMDENEHFNKHIGNMPALJCGIOPGAHGHGAIG. Only after that is the computed distance
                ' passed to NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO, and then the five members are
                ' reset.
                HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(bodyIndex)
                BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(distance)
                OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
            End If
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
            ' Calls the same member on five objects in this fixed order. It is called here after a
            ' selection change, and from LEEPCLCNIJACNACABGPBNACFDBKJDCICGNAO when ForceNew is
            ' set.
            BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
            CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
            PJLIPAAHNPMNOAJGDKHBBDEMMHAEMLPLCIJB.LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
            NPPLMBMEDJENLPGCJMLDMNJLHKJAMDJEFELB.LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
            HNMIBCBCDGNIHICFKHEEJHFLGNOIBMNDDKEI.LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
        End Sub

        Public ReadOnly Property NCNNFOHOIPNBKBHPDBMAMHCNAPONOPMBBMDM As Double
            <MethodImpl(MethodImplOptions.NoInlining)> Get
                Return DBBPFGIGOHHENLIHMFOOIMBIMAKHKCHNMFCB
            End Get
        End Property

        Public ReadOnly Property BJBHLDJNJKBCLBPOCIOECHKOJDKABFGHKEPC As Double
            <MethodImpl(MethodImplOptions.NoInlining)> Get
                Return HDPBLFPGGKJHCLCFIHDGCFCMAHMCACGBNPNN
            End Get
        End Property


        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub OBHIADPDDGAAJCIGPBKELOAEDIMNGJGHBBHE()
            ' -2 is a sentinel that the selection routine lets past its validity check. The
            ' routine replaces it with the index returned by JNEEPABJJHDDPDKJNLEPEHBCDDJHKJNNHJIM.
            HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(-2)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(bodyIndex As Integer)
            ' Flag 1112 blocks every change. LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP runs before the
            ' count and validity checks, so it runs even when the selection is then refused.
            If IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1112) Then Return
            LKPGJJKOELELDFEFLHIAGJLHCOGBBPIGOPIB.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            If NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.EAJGJGBEGHKBPNGDOOMJMGMEKIDEGKIKOFEB() <= 0 Then Exit Sub
            If (Not BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex) And (Not bodyIndex = -2)) Then
                Exit Sub
            End If
            ' If the current body is selected again while DCKHKKOGECALJNGCEMCBAIFGENKPHHCPABKM is
            ' zero or below, only MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ is reset to
            ' DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD. The index, the mode and the range stay
            ' unchanged.
            If (bodyIndex = PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN) And (DCKHKKOGECALJNGCEMCBAIFGENKPHHCPABKM <= 0) Then
                MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD)
                Exit Sub
            End If
            OEOHIOPPGLONEDCBBBAKMEKKLJGEAGGJMEDE = GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND.Target
            ' The old index is saved before it is overwritten, so the previous selection can still
            ' be read after the switch.
            DGDHOIGFHAKIBBAAFDBKLCCAJJBBPNFCHAEL = PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN
            PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN = bodyIndex
            ' Both flags start cleared. Each one is set only by its branch below, which records
            ' whether that object had to be handed off.
            OKGFCILBNJBHHENBNCFOFOCEFOBGKEFIEPOD = False
            BGECFGHEMCJACCDGCCJDIHFIICMBLLOMJCPI = False
            If CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ Then
                OKGFCILBNJBHHENBNCFOFOCEFOBGKEFIEPOD = True
                PGBLKEMJCPJBBAOBLHPGBOGDNOALKFMMGOJB.IBABHCOOOJCHNJGIEIDIMALNJIFONCOHMABF(CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF)
            End If
            ' If MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ's value is not
            ' DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD, it is reset to that value and then passed,
            ' together with the Follow member, to INOEJIMMBEOOPNOJBDIACACHHIADFAIGJMOJ.
            If MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ.OBEDJGNLIEANNKCIPJPBHFKLJOPAFHPHMDIJ <> DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD Then
                BGECFGHEMCJACCDGCCJDIHFIICMBLLOMJCPI = True
                MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD)
                INOEJIMMBEOOPNOJBDIACACHHIADFAIGJMOJ.IBABHCOOOJCHNJGIEIDIMALNJIFONCOHMABF(MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ)
                INOEJIMMBEOOPNOJBDIACACHHIADFAIGJMOJ.ELBICHHHPOBKOFFCHMHNPOLINFNACJOLNIIE(NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM.AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD.Follow)
            End If
            MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ.BLCLLHGDOBOBBBHLPMFBOCPJLMFIADJFFMDE(DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD)
            ' For -2 the index is resolved only at this point. The range call then receives the
            ' PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI member instead of the resolved index.
            If PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN = -2 Then
                PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN = NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.JNEEPABJJHDDPDKJNLEPEHBCDDJHKJNNHJIM()
                CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN).Position)
                DJANMDENEHFNKHIGNMPALJCGIOPGAHGHGAIG(IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI)
            Else
                CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN).Position)
                DJANMDENEHFNKHIGNMPALJCGIOPGAHGHGAIG(bodyIndex)
            End If
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Private Sub NBIALOPHMKNOKNIMMGNJIDLFABKFEEDCPFKH(range As Double)
            FNAAHCOGLHHKIFDMOJMANPHCHAKIGKCNFPGC = range
            ' A fixed large value is stored next to the range, and both are passed to
            ' DJMLOAONOAOIIMAKCPELCGBIBDDEHLGNMFMK.
            KPEENLCEPIKLFKMFDBDLFPOGIMANHINOPOJN = 9.46073047258E+28
            BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.DJMLOAONOAOIIMAKCPELCGBIBDDEHLGNMFMK(KPEENLCEPIKLFKMFDBDLFPOGIMANHINOPOJN, FNAAHCOGLHHKIFDMOJMANPHCHAKIGKCNFPGC)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub NBIALOPHMKNOKNIMMGNJIDLFABKFEEDCPFKH(firstIndex As Integer, secondIndex As Integer)
            Dim firstSize, secondSize As Double
            firstSize = 0
            secondSize = 0
            ' An invalid index contributes 0, so the range comes from the larger valid body.
            ' Values of 3 and an invalid index give Max(6, 0) = 6; two invalid indices give 0.
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(firstIndex) Then firstSize = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(firstIndex).LGNDAPLEFPJCKMPKJJKAFPGNBFKDAKJOAPJP * 2
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(secondIndex) Then secondSize = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(secondIndex).LGNDAPLEFPJCKMPKJJKAFPGNBFKDAKJOAPJP * 2
            NBIALOPHMKNOKNIMMGNJIDLFABKFEEDCPFKH(Math.Max(firstSize, secondSize))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub NBIALOPHMKNOKNIMMGNJIDLFABKFEEDCPFKH(bodyIndex As Integer)
            ' For an invalid index nothing is stored and no call is made.
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex) Then NBIALOPHMKNOKNIMMGNJIDLFABKFEEDCPFKH(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).LGNDAPLEFPJCKMPKJJKAFPGNBFKDAKJOAPJP * 2)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub DJANMDENEHFNKHIGNMPALJCGIOPGAHGHGAIG(bodyIndex As Integer)
            ' Uses the same doubling as the private overload, but falls back to 1 for an invalid
            ' index and calls PCHHAOPOOBNECNPFNIDKCKDHBKAELPDFEPMH instead of
            ' DJMLOAONOAOIIMAKCPELCGBIBDDEHLGNMFMK.
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex) Then
                FNAAHCOGLHHKIFDMOJMANPHCHAKIGKCNFPGC = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).LGNDAPLEFPJCKMPKJJKAFPGNBFKDAKJOAPJP * 2
            Else
                FNAAHCOGLHHKIFDMOJMANPHCHAKIGKCNFPGC = 1
            End If
            KPEENLCEPIKLFKMFDBDLFPOGIMANHINOPOJN = 9.46073047258E+28
            BGHHLIBLHHINAPHBGENHIDJEGPODOIBKOEJK.PCHHAOPOOBNECNPFNIDKCKDHBKAELPDFEPMH(KPEENLCEPIKLFKMFDBDLFPOGIMANHINOPOJN, FNAAHCOGLHHKIFDMOJMANPHCHAKIGKCNFPGC)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub GBFLFDDNKMNNIGBALLFDEIPMPIDKMBFPACAL()
            ' Both the current index and that body's MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP value
            ' must lie between 1 and the count. The -99 written on release fails the first test.
            If ((PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN > IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()) Or (PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN <= 0)) Then Exit Sub
            If (HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP > IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()) Or _
                (HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP <= 0) Then Exit Sub
            HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN, HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub AMOIMAKFNKLNNLHAMGMLKKLDDFEADILNBJKJ()
            ' With a valid current body only the mode goes back to Target. Otherwise the routine
            ' does a full release and then zeroes CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN) Then
                OEOHIOPPGLONEDCBBBAKMEKKLJGEAGGJMEDE = GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND.Target
            Else
                KKHBNFOOFMIJIPFGCFEFGBFBHODJHFCACMEA()
            End If
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub LEEPCLCNIJACNACABGPBNACFDBKJDCICGNAO(Optional ByVal ForceNew As Boolean = False)
            ' The index that BPMPIJGFMGGGFGEBMNHHANPBJFOBBONBKPBG returns for
            ' DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD is selected. The five-member reset runs only on
            ' request.
            Dim nearest As Integer = NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.BPMPIJGFMGGGFGEBMNHHANPBJFOBBONBKPBG(DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD)
            HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(nearest)
            If ForceNew Then OAOCFACIIJCGFIMPMKJGOCCDOCDLKFEFOOMF()
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub KKHBNFOOFMIJIPFGCFEFGBFBHODJHFCACMEA()
            ' The release runs first, so the saved indices and the Free mode are already in place
            ' when the vector is zeroed.
            OBFJLDBHIGBPJJDBMLIIAPKDBFHGCPJFPPIN()
            CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(New DVector3(0.0, 0.0, 0.0))
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub KCOMEBJDHDODONPEBNGCILEPBEABMDFKEFKG()
            ' Works like LEEPCLCNIJACNACABGPBNACFDBKJDCICGNAO, except the lookup uses
            ' CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF's current value and no reset follows.
            Dim nearest As Integer = NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.BPMPIJGFMGGGFGEBMNHHANPBJFOBBONBKPBG(CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.OBEDJGNLIEANNKCIPJPBHFKLJOPAFHPHMDIJ)
            HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(nearest)
        End Sub

        <MethodImpl(MethodImplOptions.NoInlining)> Public Sub OBFJLDBHIGBPJJDBMLIIAPKDBFHGCPJFPPIN()
            ' When LMIAECCCODMINOPKJJDHHKCDLFKMECNJLMKC is set, release is handed entirely to
            ' LHCJLEFGINJJODMDKEBNNJFBCLNMOIHGKJLP and none of the fields below change.
            If LMIAECCCODMINOPKJJDHHKCDLFKMECNJLMKC Then
                LHCJLEFGINJJODMDKEBNNJFBCLNMOIHGKJLP()
            Else
                ' Both current values are saved before -99 is written. The value of
                ' CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF is also kept in
                ' EFPGGLBLJAPEPOFHNHKBPJJPPCIKEHEGBEEJ.
                DGDHOIGFHAKIBBAAFDBKLCCAJJBBPNFCHAEL = PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN
                GPHAMOLKDBBHGBONHOFCAIDJNHJANDEKNEMP = DCKHKKOGECALJNGCEMCBAIFGENKPHHCPABKM
                PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN = -99
                DCKHKKOGECALJNGCEMCBAIFGENKPHHCPABKM = -99
                OEOHIOPPGLONEDCBBBAKMEKKLJGEAGGJMEDE = GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND.Free
                EFPGGLBLJAPEPOFHNHKBPJJPPCIKEHEGBEEJ = CJMAFMECOABLHJBLDLGNDBGOCMNDOGKNODJF.OBEDJGNLIEANNKCIPJPBHFKLJOPAFHPHMDIJ
                MJEMIEEGEDEPPCGMPIDBELHNAIFCAHHDCBKJ.BLCLLHGDOBOBBBHLPMFBOCPJLMFIADJFFMDE(DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD)
            End If
        End Sub

    End Class
End Namespace
