' Sets up a batch of particles around one object, selected by the index num, using the settings in
' p. The batch runs only when the check with 2144 passes. For each slot from 0 up to the queue
' length, it enables that mini mesh entry and fills the matching record with colours, a random
' value, an optional pitch, a position and a velocity. Each slot is then marked active and passed
' to JFIH. Position and velocity are the object's own values plus an offset. When p names a body
' that resolves, the offset comes from velocity data built from two body IDs; otherwise it comes
' from a random direction that is rotated randomly and, if enabled, by the object's rotation
' matrix.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Class AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO

    ''' <summary>
    ''' Per-particle records, indexed by the same slot z as em. The setup loop indexes both from 0
    ''' to the queue length minus one, so each needs at least that many entries. XmlIgnore keeps
    ''' this array out of XML serialization.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> Public GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL() As LBOEGBCDMLGDEIGBEKNHCHOLPMCEPANFKBFP
    Dim em As MTV3D65.TVMiniMesh
    ''' <summary>
    ''' This is the setup loop's bound, but the setup method never assigns it. Whatever value it
    ''' holds at call time decides how many slots are prepared, and zero or less prepares none.
    ''' </summary>
    Dim OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND As Integer 'QueueLength
    Dim MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM As Boolean
    Dim HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH As Boolean
    ''' <summary>
    ''' Holds the object index of the most recent setup pass.
    ''' </summary>
    Dim HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM As Integer

    ''' <summary>
    ''' Setup the particles of an object.
    ''' </summary>
    Private Sub PJLPBEGALNDPAPGPJJFIKOBAOPKAHFOHGHKJ(ByVal num As Integer, ByVal p As KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB)
        ' Assigned only when both body lookups succeed. It is read only while bUsingParent is
        ' True, so an unassigned value never reaches miniori.
        Dim parentVel As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        Dim miniori As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
        Dim bUsingParent As Boolean
        Dim pr_anything_rot As MTV3D65.TV_3DMATRIX
        Dim mo As Body
        Dim parentPos As Body
        Dim pitchv As Double = 0
        Dim rndVal As Single
        Dim rotMat As MTV3D65.TV_3DMATRIX

        ' When this check fails, nothing runs: the index field, the rate call and both flags all
        ' keep their previous values.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2144) Then

            'Calculate how often to issue particles
            HLJMJBMOCMDKFNHFGLFAHOHDPLGHPKANGIIM = num
            ' CInt rounds the Single to even on a tie, so a product of 2.5 becomes 2 and 3.5
            ' becomes 4.
            OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(CInt(CSng(p.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC)))
            MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = False 'reset
            HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = False

            ' Read once per pass, before the loop. It is applied only in the non-parent branch,
            ' and only when p.JOID is positive.
            pr_anything_rot = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG().GetRotationMatrix()

            'Parent Velocity Calcs
            bUsingParent = False
            ' An empty name skips the parent lookup, so every slot uses the random-direction
            ' branch.
            If p.MILLLBDALHMMMJEIPJPLBDMCNEMKBMMFAFNH <> "" Then
                mo = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KDPGCCAOEMDAHFAJJNMKCOPIBLENHHGLNLJI(p.MILLLBDALHMMMJEIPJPLBDMCNEMKBMMFAFNH)
                If mo IsNot Nothing Then parentPos = mo.INOPKEECJLEBJAOFOAALLGDDOOGLJCJJJJNG()
                ' And evaluates both tests, but parentPos stays Nothing when mo is Nothing, so the
                ' condition then fails without an error.
                If mo IsNot Nothing And parentPos IsNot Nothing Then
                    bUsingParent = True
                    parentVel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(mo.ID, parentPos.ID)
                End If
            End If

            For z As Integer = 0 To OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1

                'the particle
                em.EnableMiniMesh(z, True)
                If p.NOLCAAIGCMMHFCODKHIGODJHHDBIKCHDJCAA <> "" Then
                    'Use texture animation
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).ColorVivid
                    ' The second colour field comes from a random colour with one component
                    ' halved; the first field takes the object's vivid colour.
                    Dim __color As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB())
                    __color.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA /= 2
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = __color.LDNKMOBJPHFNAMKBDGANGLJKKBFAMDPKNHOH()

                    ' In texture mode the value comes from EAOF, given the object, the slot and
                    ' the texture string, and skips p's bounds. pitchv stays 0 unless the parent
                    ' branch recomputes it.
                    rndVal = EAOFLJHONJHPBIDMCMDKGHJBNAJCLFANLKCP(num, z, p.NOLCAAIGCMMHFCODKHIGODJHHDBIKCHDJCAA)
                    pitchv = 0
                    If bUsingParent Then
                        miniori = parentVel
                        ' miniori is reloaded from parentVel for each slot, so each slot gets its
                        ' own random value and a fresh angle between 0 and 360.
                        miniori.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = rndVal
                        miniori.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0, 360)
                    End If
                Else
                    'Use random color and alpha
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.BDIPCLJBMFPOCLHIMHNMJNLIJMOPNENMGDOC()
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.AFJDKLHKCDHOMILDJLOPBIILCNPBFLKDCAFB()
                    'gen rnd val
                    rndVal = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0, 1)

                    If p.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG <> "" Then
                        ' Receives the raw 0 to 1 value, before p's bounds are applied, together
                        ' with both colour fields just chosen.
                        HDNPHMGCDIAJEGFONPDIAODNCKNPNJOODAHA(num, p.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG, rndVal, GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK, GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF)
                    End If

                    ' The value is passed with bounds 0 and 1, then p's two bounds. The pitch code
                    ' below passes it back with those same p bounds followed by -1 and 1.
                    rndVal = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(rndVal, 0, 1, p.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE, p.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI)

                    If bUsingParent Then
                        miniori = parentVel
                        miniori.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA = rndVal
                        miniori.AMDJBAPEEKHINNJKNFDAJIPIKGONGNABFIDI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0, 360)
                    ElseIf p.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF > 0 Then
                        ' The limits are the product of p.AEFOD and p.NFAE, positive and negative.
                        ' For example, 2 and 10 give final bounds of -20 and 20. When p.AEFOD is
                        ' zero or less, pitchv stays 0.
                        pitchv = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HLOPLAMEFPODNPCEBGHICMEKHCFLCCKLOOAI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(rndVal, p.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE, p.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI, -1, 1))
                        pitchv = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(pitchv, -1, 1, -p.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF * p.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ, p.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF * p.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ)
                    End If
                End If
                ' Runs for every slot in both branches, so p.IJAG sets the final alpha and
                ' replaces any alpha chosen above.
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF.a = p.IJAGMJHNDCGJDEJJCPIPENIDLHANENFACINB
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL = AKJAOMGNLGJIPHBMBFJMNOPAJLKKNICBEIPN()
                ' This value depends on the slot, while the one above comes from a call that takes
                ' no arguments.
                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(z)

                If bUsingParent Then
                    ' The offset comes from OJKG, given miniori and the object's mass; its
                    ' position and velocity parts are added to the object's own below.
                    Dim relParticle As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OJKGDHBFLJBPBENAAEONACPLBOMGAEMNEPIL(miniori, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).Mass, 0)
                    If p.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF > 0 Then
                        pitchv = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HLOPLAMEFPODNPCEBGHICMEKHCFLCCKLOOAI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(rndVal, p.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE, p.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI, -1, 1))
                        pitchv = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(pitchv, -1, 1, -p.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF * p.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ, p.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF * p.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ)
                        ' Here the pitch is added to the existing component, whereas the
                        ' non-parent branch overwrites that component.
                        relParticle.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP += pitchv 'add pitch
                    End If

                    'Pos
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).Position + relParticle.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO
                    'Vel
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).Velocity + relParticle.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI

                Else

                    Dim p0 As New VectorMath.DVector3(0, 0, 0)

                    'randomly rotate + fire direction + adjust to particles speed.
                    Dim relPos As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(p0, rndVal, Rnd() * 360, 0)
                    ' Replaces the component outright with pitchv, which is 0 in texture mode or
                    ' when p.AEFOD is not positive.
                    relPos.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = pitchv

                    Dim irn_start As New VectorMath.DVector3(0, 0, 0)
                    Dim irn_dir As New VectorMath.DVector3(0, 0, 0)
                    ' The parentheses around relPos pass a copy, so relPos is unchanged even if
                    ' that parameter is ByRef.
                    Dim relVel As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL((relPos), irn_start, irn_dir, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).Mass)

                    ' Rnd returns a value in [0, 1), so the angle lies in [0, 360). The axis is
                    ' derived from the origin and relPos, and rotMat is filled by this call.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationAxis(rotMat, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IFBKCAHOFBCIGMBPKKEHMBJILGGBIHNJLLLB(New VectorMath.DVector3(0, 0, 0), relPos).HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), Rnd() * 360)
                    ' Position and velocity share one matrix, which keeps the velocity in the same
                    ' relation to the offset as before rotation.
                    relPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(relPos, rotMat) : relVel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(relVel, rotMat) 'rotate the pos and vel by another random (random axis random angle)
                    'Apply parent orientation:
                    If p.JOIDFOCIJINPFBPJFBDOLBAOCBPCGDCCJDKH > 0 Then
                        ' Applies the object's rotation after the random one, so the spread
                        ' follows how the object is oriented.
                        relPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(relPos, pr_anything_rot) : relVel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(relVel, pr_anything_rot)
                    End If

                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).Position + relPos
                    GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(num).Velocity + relVel

                End If 'bUsingParent

                GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(z).CMIJHLENBEJABAOEAIPICOAEOLKGOKKLGMKF = True 'set as active

                ' Runs once per slot, only after position, velocity, colours and the active flag
                ' are all set.
                JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(z)
            Next
        End If

    End Sub

End Class
End Namespace
