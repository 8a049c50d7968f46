' Runs a pool of billboard particles drawn through a single TrueVision3D mini-mesh, with one mesh
' slot for each element of the GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL array.
' NPIKKCHDOHDLKFAFANKHGMNCEGAPEANPDPIB starts a group: it sets the spawn interval, calls
' OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ to size the array and build the mesh, then raises the two
' flags that call cleared and records the start time and the body index.
' FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL is then called repeatedly. Each time the interval has
' passed, it activates one disabled slot near that body, or clears the group flag once the body
' fails the HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM check.
Imports VectorMath
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP


    Partial Public Class DustGroup

        ''' <summary>
        ''' Holds all particles of the pool, one mini-mesh index per array element. It is not
        ''' serialized, so HLJNHBNEJEFDKGHGAJFGBCFDCEENPKMKFKIO has to recreate it from the array.
        ''' </summary>
        <System.NonSerialized()> _
        Private AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO As MTV3D65.TVMiniMesh

        ''' <summary>
        ''' Sizes the pool, fills it with new elements, lists the body indices that pass the check,
        ''' and then builds the mesh. It returns at once, changing nothing, when the 1988 check
        ''' fails.
        ''' </summary>
        Private Sub OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(ByVal count As Integer)
            If (Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1988)) Then Return
            PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True


            ' A count of 0 becomes 1, so the array and the mesh get at least one slot.
            If count = 0 Then count = 1
            OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND = count
            ReDim GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1)

            For k = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k) = New IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ
            Next

            ' Every new element starts with EIHEPIGBHAMMPEOGALACBPMMFCBOFCLHNIMG at 100.
            For k = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).EIHEPIGBHAMMPEOGALACBPMMFCBOFCLHNIMG = 100
            Next


            ' Adds the distinct temparray values that pass the check to
            ' PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN. i2 is the last used index, and the inner loop
            ' skips values already added.
            Dim temparray(3) As Integer
            Dim onlist As Boolean = False
            Dim i2 As Integer = -1
            For i = 0 To temparray.GetUpperBound(0)
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(temparray(i)) Then
                    onlist = False
                    For a2 = 0 To i2
                        If PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN(a2) = temparray(i) Then onlist = True
                    Next
                    If onlist = False Then
                        i2 += 1
                        ReDim Preserve PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN(i2)
                        PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN(i2) = temparray(i)
                    End If
                End If
            Next


            ' ReDim without Preserve replaces the list with a zeroed array of
            ' IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() entries, and the loop below shrinks it to the
            ' passing indices in ascending order. For example, with 5 bodies where only 2 and 4
            ' pass, it ends as {2, 4}.
            ReDim PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() - 1)
            Dim hi As Integer = -1

            For i = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then
                    hi += 1
                    ReDim Preserve PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN(hi)
                    PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN(hi) = i
                End If
            Next

            ' The mesh is built only after OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND is set, because
            ' that value gives the slot count.
            JLGEPMBGJEDDKMNLPMLLAGBKNCHMCFPKLLKH()

            ' Both flags end false here, so callers that want them true must set them after this
            ' call.
            MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = False
            HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = False
        End Sub

        ''' <summary>
        ''' Creates the mini-mesh with OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND slots, each a 1x1
        ''' billboard sharing one texture, with alpha sorting, blending mode 1 and per-slot colour.
        ''' It then calls LJLFAJPCOFFCOELDPIFJEJIEFLLGPJLFHNKN.
        ''' </summary>
        Public Sub JLGEPMBGJEDDKMNLPMLLAGBKNCHMCFPKLLKH()
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMiniMesh(OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND)
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.CreateBillboard(1, 1, True)
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetRotationMode(CType(0, MTV3D65.CONST_TV_BILLBOARDTYPE))
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(126984)))
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetAlphaSort(True)
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetBlendingMode(CType(1, MTV3D65.CONST_TV_BLENDINGMODE))
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetAlphaTest(False, 128, False)
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetClamping(False)
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetColorMode(True)


            LJLFAJPCOFFCOELDPIFJEJIEFLLGPJLFHNKN()
        End Sub

        Public Sub HLJNHBNEJEFDKGHGAJFGBCFDCEENPKMKFKIO()
            ' The slot count comes from the array length, not from the stored count, so the
            ' rebuilt mesh matches the elements that exist.
            OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND = GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL.GetUpperBound(0) + 1

            JLGEPMBGJEDDKMNLPMLLAGBKNCHMCFPKLLKH()

            For k = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.EnableMiniMesh(k, True)
                ' Every slot is enabled again, and its current colour is reset from
                ' ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF before
                ' JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(k) runs.
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF
                JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(k)
            Next
        End Sub

        ''' <summary>
        ''' Treats index as a cell in an s-by-s grid with s = CInt(Sqrt(total)), passing the row and
        ''' column to AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with bounds 0, s-1, -1 and 1. The Y
        ''' component is always 0.
        ''' </summary>
        Public Function PPNIGAIGFBAFOFKFJJBBBHMIMDBMJLONJNLD(ByVal total As Integer, ByVal index As Integer, ByVal flag As Boolean) As DVector3
            Dim s As Integer
            Dim startx As Double
            Dim starty As Double
            Dim gow As Double

            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1992) Then
                ' Example: total 16 and index 6 give s = 4, startx = Int(1.5) = 1 and starty = 0.5
                ' * 4 = 2.
                s = CInt(Math.Sqrt(total))
                startx = Int(index / s)
                starty = (index / s Mod 1) * s
                gow = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(startx, 0, s - 1, -1, 1)
            End If

            Dim goh As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(starty, 0, s - 1, -1, 1)
            Dim poo As New DVector3(gow, 0, goh)
            Return poo
        End Function


        ''' <summary>
        ''' Does the same grid mapping as PPNIGAIGFBAFOFKFJJBBBHMIMDBMJLONJNLD, but from its own
        ''' counter, so each call on an instance moves to the next cell. A second counter supplies
        ''' the Y layer.
        ''' </summary>
        Public Function GMEDFNMDNCGHKNBIEOLICAOOAJMCIEFELPKM(ByVal total As Integer, ByVal index As Integer, ByVal flag As Boolean) As DVector3
            ' These Static locals keep their values between calls on the same instance. centerX
            ' starts at -1, so the first call uses cell 0.
            Static centerX As Integer = -1
            Static centerY As Integer = 0

            centerX += 1

            ' After total calls, centerX wraps to 0 and centerY moves up by one. For total 9, the
            ' tenth call gives centerX 0 and centerY 1.
            If centerX = total Then
                centerX = 0
                centerY += 1
            End If

            Dim s As Integer = CInt(Math.Sqrt(total))
            Dim startx As Double = Int(centerX / s)
            Dim gow As Double
            ' The fraction is computed in Double. With total 9 and centerX 5, s is 3, startx is 1
            ' and starty is about 2.
            Dim starty As Double = (centerX / s Mod 1) * s
            Dim goh As Double
            Dim startz As Double = (centerY / s Mod 1) * s
            gow = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(startx, 0, s - 1, -1, 1)
            goh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(starty, 0, s - 1, -1, 1)
            Dim goz As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(startz, 0, s - 1, -1, 1)
            Dim poo As New DVector3(gow, goz, goh)
            Return poo
        End Function

        ''' <summary>
        ''' Sums the offsets from each qualifying body to position, adds a small random vector, and
        ''' returns HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN of the total.
        ''' </summary>
        Public Function CJKDHCELFFMGAAIHIAOCEBEMEBPCLKNHBEKD(ByVal position As DVector3) As DVector3
            Dim WORKVECTOR As DVector3 = Nothing
            Dim first As Integer = 0
            Dim last As Integer = 0

            ' When the 1996 check passes, the loop range is 1 to 0, so no body is added and
            ' WORKVECTOR keeps its initial value.
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1996) Then
                WORKVECTOR = DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
                first = 1
                last = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            End If

            For k = first To last
                ' Only bodies whose FNFJPHKEIMLLKLIHOPJJKMDCNFOHGCKPOLPP() is above G_EARTH_LOST
                ' add their offset.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(k).FNFJPHKEIMLLKLIHOPJJKMDCNFOHGCKPOLPP() > G_EARTH_LOST Then
                    WORKVECTOR += position - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(k).OJOBEKOHCKMNMIJLDGIKFNKIBNCGBJCLCDDA()
                End If
            Next


            ' Rnd() is in [0, 1), so each component is in [-1, 1). The jitter goes through
            ' HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN and then
            ' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(0.1) before it is added.
            Dim lala As New DVector3(Rnd() * 2 - 1, Rnd() * 2 - 1, Rnd() * 2 - 1)

            Return (WORKVECTOR.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN() + lala.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(0.1)).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        End Function

        ''' <summary>
        ''' Picks the particle colour based on EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB. A value of 0
        ''' selects ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF, and any other value selects
        ''' HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK.
        ''' </summary>
        Public Function PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(ByVal index As Integer) As MTV3D65.TV_COLOR
            Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB
                Case 0
                    Return GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF
                Case Else
                    Return GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK
            End Select
        End Function

        Public Sub FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL()
            ' Spawns only when the current time exceeds the last spawn time plus
            ' ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA. For example, with an interval of 3050 and a
            ' last spawn at 10000, the first time above 13050 qualifies, and that time becomes the
            ' new reference.
            If (Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2000)) AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA > MEOINKDFPCLKFNMNJGCAFEBOMBDKEBDCBEMD Then
                MEOINKDFPCLKFNMNJGCAFEBOMBDKEBDCBEMD = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
                ' If the tracked body fails the check, spawning stops: the flag is cleared, the
                ' interval is zeroed, and ACOJGMIDOJHHLDDHOEGGDNPLHINOPNOJDIJA is set to the
                ' current time plus 1000000.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM) = False Then
                    HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = False
                    ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA = 0
                    ACOJGMIDOJHHLDDHOEGGDNPLHINOPNOJDIJA = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + 1000000
                    Return
                End If

                ' Reuses the first disabled slot, and Exit For limits each call to at most one
                ' spawn. If every slot is enabled, nothing spawns, but the timestamp has still
                ' been advanced.
                For k = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
                    If AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.IsMiniMeshEnabled(k) = False Then
                        AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.EnableMiniMesh(k, True)
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
                        ' The end time lies 400000 to just under 1000000 after the spawn time.
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).FHPJCOFOOAMIGAMCOGNCCCKAANBNOAHEDNAG = GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).BJHPHNPIJLHILKKNNPAHKOFONDEIMHEENKFP _
                                                                                + 100000 * (Rnd() * 6 + 4)
                        ' The offset direction comes from CJKDHCELFFMGAAIHIAOCEBEMEBPCLKNHBEKD at
                        ' the body's position, scaled by a random 90000 to 100000. The body's
                        ' LHNGLOGCEFJAKCAIHFCDMMEGMFLJOJAGMNNP() is then added to it.
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = CJKDHCELFFMGAAIHIAOCEBEMEBPCLKNHBEKD( _
                                                          DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM).OJOBEKOHCKMNMIJLDGIKFNKIBNCGBJCLCDDA()) _
                                                          .AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(90000 + 10000 * Rnd()) _
                                                          + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM).LHNGLOGCEFJAKCAIHFCDMMEGMFLJOJAGMNNP()
                        ' The start position is the body position plus the offset scaled by
                        ' MEOINKDFPCLKFNMNJGCAFEBOMBDKEBDCBEMD Mod the interval.
                        ' MEOINKDFPCLKFNMNJGCAFEBOMBDKEBDCBEMD was just set to the current time.
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM).OJOBEKOHCKMNMIJLDGIKFNKIBNCGBJCLCDDA() _
                                                                               + GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(MEOINKDFPCLKFNMNJGCAFEBOMBDKEBDCBEMD Mod ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA)
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM).AGOFLFOLJIBBNHJOKEODAHIFOJMGDKFINMJN()
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM).AMCCBCEFOHCJBJEAALHDCEODJDIKDFEENKEK()
                        ' The size factor falls in [2, 3).
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL = CSng((Rnd() * 0.5 + 1) * 2)
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(k)
                        GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True

                        ' Converts the start position into a TV_3DVECTOR for the mesh. The slot's
                        ' scale is ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(pos, 30) times the size
                        ' factor.
                        Dim pos As MTV3D65.TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO)
                        Dim siz As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(pos, 30)
                        siz *= GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(k).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL
                        AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetScale(siz, siz, siz, k)
                        JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(k)
                        AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.SetPosition(pos.x, pos.y, pos.z, k)
                        Exit For
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Starts a 50-slot group tied to bodyIndex, whose spawns are driven by
        ''' FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL.
        ''' </summary>
        Public Sub NPIKKCHDOHDLKFAFANKHGMNCEGAPEANPDPIB(ByVal bodyIndex As Integer)
            Dim fo As Integer = 50
            ' The spawn interval is a random whole number from 3000 to 3099.
            ADDHIPKEBIOPFFFGBALDKLOHBNCMGELHBIJA = 3000 + Int(Rnd() * 100)
            OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(fo)
            ' These flags must be set after OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ, because that
            ' call ends by clearing both of them.
            MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = True
            HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = True
            MEOINKDFPCLKFNMNJGCAFEBOMBDKEBDCBEMD = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
            HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM = bodyIndex
        End Sub
    End Class
End Namespace
