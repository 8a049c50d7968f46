' Spreads a set of mini-mesh instances around the body at bodyIndex. The single method first
' normalises the kind string; for "sment" it remaps the kind using the body's own name. It then
' charges a kind-dependent cost and may stop there. It then loops over every instance: it enables
' the instance, sets its colours, picks a distance by kind, places it at a random angle on a ring,
' gets an orbit velocity, and turns both into the body's frame, offset by the body's position and
' velocity. The planet case can leave the method partway through the loop.
Imports System.Math
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Class DustGroup
    ''' <summary>
    ''' Takes the body index, a kind string matched case-insensitively, and two distance factors.
    ''' The factors are read only by kinds that reach the default distance case. Those are read as
    ''' multiples of a body property when minFactor is at most 1000, and as raw distances otherwise.
    ''' NoInlining keeps this method as its own call frame.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
        Public Sub GKOEHPCBJPIMEPFKMOCANLLNIICDBLNHBLNP(ByVal bodyIndex As Integer, ByVal kind As String, ByVal minFactor As Double, ByVal maxFactor As Double)
        ' Records the body index in a class field before any early exit, so the field is set even
        ' when the method stops at the plasma gun or planet checks.
        HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM = bodyIndex
        ' Lowercasing here lets every later Select Case compare against lowercase literals.
        ' "Sment" and "SMENT" both reach the remap below.
        kind = kind.ToLower()

        Select Case kind
            ' Only "sment" is remapped, and only when the body's name matches one of the five
            ' listed names. Any other name leaves kind as "sment", which then costs 200 and uses
            ' the default distance case.
            Case "sment"


                Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).LMIIKKOANLFPBBDIPOLOKNLNBJNFAHHMLGCH.ToLower
                    Case Is = "ion cylinder"
                        kind = "safety orb"
                    Case Is = "guard ring"
                        kind = "hyperdense"
                    Case Is = "b7 g4c fiber"
                        kind = "b7 wire"
                    Case Is = "pgc 2000 cpu"
                        kind = "corridor"
                    Case Is = "ecm 27/18 xtr-1"
                        kind = "impeller"
                End Select
        End Select

        ' Cost is chosen from the possibly remapped kind. Any kind not listed, including all the
        ' body kinds handled in the loop, costs 200.
        Dim cost As Integer
        Select Case kind.ToLower


            Case "gatling"
                cost = 1000


            Case Is = "small gun"
                cost = 500

            Case Is = "mining laser"
                cost = 400


            Case Is = "laser cannon"
                cost = 400
            Case Is = "plasma gun"

                ' Plasma gun shows a message and leaves before any cost is charged or any instance
                ' is touched.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Hellfire missile pad is under construction.")
                Exit Sub
            Case Else
                cost = 200
        End Select

        ' The base cost is scaled by a shared multiplier and rounded with CInt, which uses
        ' banker's rounding. For example, 200 × 1.0025 = 200.5 becomes 200. This runs before the
        ' planet checks, so the charge is already made if the loop later exits.
        OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(CInt(cost * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC))

        ' Meteor and asteroid get fixed factor pairs here, replacing whatever the caller passed.
        Select Case kind
            Case "meteor"
                minFactor = 2
                maxFactor = 3
            Case "asteroid"
                minFactor = 3
                maxFactor = 5


        End Select


        ' Both flags are cleared before the loop so each call starts from the same state.
        MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = False
        HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = False

        Dim distance As Single
        ' The rotation is taken once from an object chosen by a property of the body, and is
        ' reused for every instance.
        Dim rotation As MTV3D65.TV_3DMATRIX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF).GetRotationMatrix
        Dim velocity As VectorMath.DVector3
        Dim shade As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
        Dim index As Integer
        ' Every instance from 0 to the count minus one is enabled and repositioned. None are
        ' skipped.
        For index = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
            AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO.EnableMiniMesh(index, True)
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).AGOFLFOLJIBBNHJOKEODAHIFOJMGDKFINMJN
            ' The second colour is a copy of a looked-up colour with one component halved, then
            ' assigned per instance.
            shade = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB)
            shade.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA /= 2
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = shade.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH

            Select Case kind
                Case "meteor"
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).AGOFLFOLJIBBNHJOKEODAHIFOJMGDKFINMJN, 0.05F)
                    ' Meteors get a tinted copy of the body's colour and a distance between the
                    ' two given bounds.
                    distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(2.0E+07, 4.26E+08)
                Case "asteroid"
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(0.055555556F, 0.11F, 0.85F, 1), 0.1F)
                    ' Asteroids pick one of three fixed distances. The first has roughly a
                    ' one-in-three chance (Rnd above 0.66). The rest is split about evenly by a
                    ' second draw, giving roughly 34%, 33% and 33%.
                    If Rnd() > 0.66 Then
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(1615000, 1615000)
                    ElseIf Rnd() > 0.5 Then
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(1800000, 1800000)
                    Else
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(2020000, 2020000)
                    End If
                Case "planet"
                    ' For a planet, the distance comes from two body properties. A zero result is
                    ' treated as too big.
                    distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BMHJFNHDPJMLJKGAMHIPKLOGMAPPEFFPPLPA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).FNFJPHKEIMLLKLIHOPJJKMDCNFOHGCKPOLPP, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).GMELBPDFEGJBLOAPOPHFHIHCLKLKMKEFAHBI)
                    ' This check and the one below run on the first pass of the loop, and Exit Sub
                    ' leaves the whole method. By then the cost call and enabling instance 0 have
                    ' already run, so the cleanup call is made before leaving.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = 0 Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Destroying the homeworld is not neccesary.")
                        IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
                        Exit Sub
                    ElseIf distance = 0 Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).LMIIKKOANLFPBBDIPOLOKNLNBJNFAHHMLGCH & " is too big to be destroyed.")
                        IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
                        Exit Sub
                    End If
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB
                Case "sun"
                    ' The sun uses the outer, wider band about 20% of the time and the inner band
                    ' otherwise.
                    If Rnd() > 0.8 Then
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(129000000, 226000000)
                    Else
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(122500000, 129000000)
                    End If

                Case "moon"

                    ' Int(Rnd()*7)+1 gives 1 to 7 evenly. Cases 5, 6 and 7 together take 3/7 of
                    ' instances, and only those get a random distance and a tinted colour.
                    Select Case CInt(Int(Rnd() * 7) + 1)
                        Case 1
                            distance = 41900
                        Case 2
                            distance = 53200
                        Case 5, 6, 7
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(53200, 57200)
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.DDILHENMMMGALAMLEMLPLIGABJMEFFEENIFE(GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK, 0.1F)
                        Case 3
                            distance = 57200
                        Case 4
                            distance = 62933


                    End Select
                    ' Moon distances are given in thousands, so 41900 becomes 41,900,000 here.
                    distance *= 1000
                Case "asteroid field"
                    ' Rnd()*28+1 lies in [1, 29), and CInt rounds to nearest. Values 1 and 29
                    ' therefore get half the weight of the others. For example, Rnd 0.99 gives
                    ' 28.72 and rounds to 29, which falls to Case Else.
                    Select Case CInt(Rnd() * 28 + 1)
                        Case 1, 2, 3
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(32000, 37850)
                        Case 4, 5
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(37000, 39500)
                        Case 6, 7
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(37850, 41350)
                        Case 8
                            distance = 41837
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Red)
                        Case 9
                            distance = 42234
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.OrangeRed)
                        Case 10
                            distance = 42570
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Orange)
                        Case 11
                            distance = 44718
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Yellow)
                        Case 12
                            distance = 45661
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.YellowGreen)
                        Case 13
                            distance = 47175
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Green)
                        Case 14
                            distance = 47176
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Turquoise)
                        Case 15
                            distance = 47627
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Blue)
                        Case 16
                            distance = 48300
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Navy)
                        Case 17
                            distance = 48300
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Purple)
                        Case 18
                            distance = 50023
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Plum)
                        Case 19
                            distance = 51149
                            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FHDGEKBFMPEMKAOCBFAJDHGHHDELOEBAGPHK(Color.Pink)
                        Case 20, 21, 22
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(66100, 69900)
                        Case 23, 24, 25, 26, 27, 28
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(86000, 103000)
                        ' Reached only by 29, and it uses the same band as 23 to 28, so that band
                        ' covers about 6.5/28 of instances.
                        Case Else
                            distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(86000, 103000)
                    End Select


                    ' As with moons, field distances are in thousands and are scaled up here.
                    distance *= 1000
                Case "black hole"
                    distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(74500000, 136780000)
                    ' Both colours are derived from where the chosen distance falls between the
                    ' same two bounds used to pick it.
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = LAONDNIPAEAAEFCIHCDDJFFCPKCFPJGCMEFM("black hole", distance, 74500000, 136780000)
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = LAONDNIPAEAAEFCIHCDDJFFCPKCFPJGCMEFM("black hole atmosphere", distance, 74500000, 136780000)
                Case Else
                    ' A factor at or below 1000 is read as a multiple of the body property. For
                    ' example, 2 and 3 pass 2× and 3× that value as bounds. Larger factors are
                    ' passed through unchanged as distances.
                    If minFactor <= 1000 Then
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(minFactor * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).KCECOHMLANJAABGBNPOIANIIHKDBECFEMAPK, maxFactor * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).KCECOHMLANJAABGBNPOIANIIHKDBECFEMAPK)
                    Else
                        distance = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(minFactor, maxFactor)
                    End If

            End Select
            ' These two per-instance values are set after the kind cases and do not depend on
            ' kind.
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL = AKJAOMGNLGJIPHBMBFJMNOPAJLKKNICBEIPN()
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(index)

            Dim origin As New VectorMath.DVector3(0, 0, 0)
            ' The instance is placed at the chosen distance from the origin at a random angle from
            ' 0 to 360, with the second angle fixed at 0. This puts all instances in one plane
            ' before rotation.
            Dim position As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(origin, distance, Rnd() * 360, 0)
            ' Velocity is computed from the local position around a zero-position, zero-velocity
            ' centre, using a body property. It is therefore relative to the body.
            velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.AMPGBCHLGAKODPNGLOKOALKIPNMPAGJDDKOA(position, New VectorMath.DVector3(0, 0, 0), New VectorMath.DVector3(0, 0, 0), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).FNFJPHKEIMLLKLIHOPJJKMDCNFOHGCKPOLPP)
            ' Position and velocity are both turned by the same matrix, so the ring and its motion
            ' stay in the body's frame.
            position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(position, rotation)
            velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(velocity, rotation)
            ' Adding the body's own position and velocity turns the relative values into absolute
            ' ones. As a result, instances move along with the body.
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).OJOBEKOHCKMNMIJLDGIKFNKIBNCGBJCLCDDA + position
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).LHNGLOGCEFJAKCAIHFCDMMEGMFLJOJAGMNNP + velocity
            ' The flag is set and the final per-instance call is made only after position and
            ' velocity are complete.
            GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(index).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True
            JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(index)
        Next
    End Sub
End Class
End Namespace
