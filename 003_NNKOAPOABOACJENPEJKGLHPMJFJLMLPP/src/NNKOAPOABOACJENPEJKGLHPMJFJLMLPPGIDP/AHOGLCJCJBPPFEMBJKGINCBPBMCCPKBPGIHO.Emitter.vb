' Runs a billboard particle emitter tied to one indexed body. CreateParticleSystem fills a pool of
' particles through CreateParticles, which builds the matching TVMiniMesh in CreateMesh, and
' stores the body index in EmitID. After that, RefreshParticles is polled; each time enough time
' has passed, it revives one disabled mini-mesh slot and gives it a lifetime, a velocity, a
' position, colours and a scale. Reset rebuilds the mesh for an existing Particles array. Mesh
' slot numbers and Particles indices are the same numbers, so both must stay MaxParticles long.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO
    ''' <summary>
    ''' Left out of XML serialization, so the pool must be rebuilt through CreateParticles or Reset.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> Public Particles() As LBOEGBCDMLGDEIGBEKNHCHOLPMCEPANFKBFP
    Dim ParticleMesh As TVMiniMesh
    Dim MaxParticles As Integer
    Dim Updating As Boolean
    Dim Emitting As Boolean
    ''' <summary>
    ''' Set to the current time plus 1000000.0 when the emitter stops because its body fails the
    ''' check.
    ''' </summary>
    Dim EmitDeadDelay As Double
    Dim ParticleEmitters() As Integer
    ''' <summary>
    ''' Despite its name, RefreshParticles uses this as the minimum time between two emissions.
    ''' </summary>
    Dim EmitterRadius As Double
    ''' <summary>
    ''' Time of the most recent emission, compared against the current time in RefreshParticles.
    ''' </summary>
    Dim EmitDelay As Double
    Dim EmitID As Integer
    Private Sub CreateParticles(ByVal amount As Integer)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2112) Then Exit Sub
        Initialised = True
        ' A zero amount still yields one particle, so MaxParticles - 1 is never negative.
        If amount = 0 Then amount = 1
        MaxParticles = amount
        ReDim Particles(MaxParticles - 1)

        Dim mani As Integer
        For mani = 0 To MaxParticles - 1
            Particles(mani) = New LBOEGBCDMLGDEIGBEKNHCHOLPMCEPANFKBFP()
        Next
        For mani = 0 To MaxParticles - 1
            Particles(mani).LifeL = 100
        Next


        ' Four zero-initialised entries; a value is added to ParticleEmitters only if the check
        ' passes and it is not already listed.
        Dim emitters(3) As Integer
        Dim found As Boolean = False
        Dim numfound As Integer = -1

        For mani = 0 To emitters.GetUpperBound(0)


            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(emitters(mani)) = True Then
                found = False
                For i As Integer = 0 To numfound
                    If ParticleEmitters(i) = emitters(mani) Then found = True
                Next
                If found = False Then
                    numfound += 1
                    ReDim Preserve ParticleEmitters(numfound)
                    ParticleEmitters(numfound) = emitters(mani)
                End If
            End If

        Next


        ' ReDim without Preserve discards the entries gathered above. The array is then refilled
        ' with every index from 1 to the count that passes the check, and trimmed to numfound + 1
        ' entries.
        ReDim ParticleEmitters(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() - 1)
        numfound = -1
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then
                numfound += 1
                ReDim Preserve ParticleEmitters(numfound)
                ParticleEmitters(numfound) = i
            End If

        Next


        ' CreateMesh sizes the mesh from MaxParticles, so it must run after MaxParticles is set.
        ' Both flags are cleared here, so callers must set them afterwards.
        CreateMesh()
        Updating = False
        Emitting = False
    End Sub
    Private Sub CreateMesh()
        ' One billboard per particle, with no rotation, alpha-blended and alpha-sorted, using
        ' per-slot colour.
        ParticleMesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMiniMesh(MaxParticles)
        ParticleMesh.CreateBillboard(1, 1, True)
        ParticleMesh.SetRotationMode(CONST_TV_BILLBOARDTYPE.TV_BILLBOARD_NOROTATION)
        ParticleMesh.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128104)))
        ParticleMesh.SetAlphaSort(True)
        ParticleMesh.SetBlendingMode(CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
        ParticleMesh.SetAlphaTest(False, 128, False)
        ParticleMesh.SetClamping(False)
        ParticleMesh.SetColorMode(True)
        CreateParticleNoise()

    End Sub
    Public Sub Reset()
        Initialised = True
        ' Derives the pool size from the existing array, so Particles must already be allocated.
        MaxParticles = Particles.GetUpperBound(0) + 1
        CreateMesh()

        For o As Integer = 0 To MaxParticles - 1
            ParticleMesh.EnableMiniMesh(o, True)
            ' Copying col into oldcol before SetLerpColor gives the colour blend the same start
            ' and end values.
            Particles(o).oldcol = Particles(o).col

            SetLerpColor(o)
        Next
    End Sub

    Public Function GetParticlePos(ByVal ParticleCount As Integer, ByVal ParticleNumber As Integer, ByVal Init As Boolean) As VectorMath.DVector3
        Dim r As Integer
        Dim fassthis_x As Double
        Dim faspthis_x As Double
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2116) Then
            ' Lays particles out on an r-by-r grid. For example, with 16 particles r = 4, and
            ' particle 6 gives 6/4 = 1.5, so the row is Int(1.5) = 1 and the column is (1.5 Mod
            ' 1)*4 = 2. When the check is true, r and both coordinates stay 0.
            r = CInt(Math.Sqrt(ParticleCount))
            fassthis_x = Int(ParticleNumber / r)
            faspthis_x = (ParticleNumber / r Mod 1) * r
            fassthis_x = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(fassthis_x, 0, r - 1, -1, 1)
        End If

        faspthis_x = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(faspthis_x, 0, r - 1, -1, 1)

        Dim ret As New VectorMath.DVector3(fassthis_x, 0, faspthis_x)


        Return ret

    End Function
    Public Function GetParticlePosition(ByVal ParticleCount As Integer, ByVal Emitter As Integer, ByVal Init As Boolean) As VectorMath.DVector3
        ' Static locals persist between calls on this instance, so each call moves to the next
        ' grid cell; the first call yields cs = 0.
        Static cs As Integer = -1
        Static rs As Integer = 0

        cs += 1
        ' After ParticleCount calls, cs wraps to 0 and rs advances. For example, with 9 particles
        ' the 10th call gives cs = 0 and rs = 1. The Mod keeps the y cell within 0 to r-1.
        If cs = ParticleCount Then
            cs = 0
            rs += 1
        End If
        Dim r As Integer = CInt(Math.Sqrt(ParticleCount))
        Dim fassthis_x As Double = Int(cs / r)
        Dim faspthis_x As Double = (cs / r Mod 1) * r
        Dim faspthis_y As Double = (rs / r Mod 1) * r
        fassthis_x = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(fassthis_x, 0, r - 1, -1, 1)

        faspthis_x = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(faspthis_x, 0, r - 1, -1, 1)
        Dim fspths As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(faspthis_y, 0, r - 1, -1, 1)
        Dim ret As New VectorMath.DVector3(fassthis_x, fspths, faspthis_x)



        Return ret

    End Function
    Public Function GetParticleVelocity(ByVal pos As VectorMath.DVector3) As VectorMath.DVector3
        Dim tmppos As VectorMath.DVector3 = Nothing
        Dim massmani As Integer
        Dim masscount As Integer
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2120) Then
            tmppos = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
            massmani = 1
            masscount = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
        End If
        Do While massmani <= masscount
            ' Only bodies whose Mass is above this fixed threshold add their offset from pos to
            ' the sum.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(massmani).Mass > 29526.57359046471 Then
                tmppos += (pos - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(massmani).Position)
            End If
            massmani += 1
        Loop
        ' A random vector in the cube from -1 to 1, normalised and passed through
        ' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with 0.1, is added to the normalised sum. The
        ' result is normalised, so callers must apply the speed themselves.
        Dim r3 As New VectorMath.DVector3(Rnd() * 2 - 1, Rnd() * 2 - 1, Rnd() * 2 - 1)
        Dim r4 As VectorMath.DVector3 = (tmppos.Normalise() + r3.Normalise().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(0.1))

        Return r4.Normalise()
    End Function
    Public Function GetParticleColor(ByVal ParticleNumber As Integer) As TV_COLOR
        ' RealColors = 0 selects the real colour; any other value selects the vivid one.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.RealColors = 0 Then
            Return Particles(ParticleNumber).col

        Else : Return Particles(ParticleNumber).colvivid

        End If

    End Function

    Public Sub RefreshParticles()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2124) Then Exit Sub
        ' An emission happens only when more than EmitterRadius time units have passed since
        ' EmitDelay.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - EmitterRadius > EmitDelay Then
            EmitDelay = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
            ' If the emitter's body fails the check, emission stops. Zeroing EmitterRadius makes
            ' every later poll pass the time test and return here again.
            If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(EmitID) Then
                Emitting = False
                EmitterRadius = 0
                EmitDeadDelay = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + 1000000.0
                Return
            End If

            ' Reuses the first disabled slot, and Exit For limits each call to one particle. If
            ' every slot is enabled, nothing is emitted, but EmitDelay has still advanced.
            For Particlenumber As Integer = 0 To MaxParticles - 1

                If ParticleMesh.IsMiniMeshEnabled(Particlenumber) = False Then
                    ParticleMesh.EnableMiniMesh(Particlenumber, True)
                    Particles(Particlenumber).BirthTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
                    ' Lifetime lands between 400000 and 1000000 time units after birth.
                    Particles(Particlenumber).Lifetime = Particles(Particlenumber).BirthTime + 100000 * (Rnd() * 6 + 4)
                    ' The direction from the body's position is given 90000 to 100000 and then has
                    ' the body's own velocity added.
                    Particles(Particlenumber).vel = GetParticleVelocity(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(EmitID).Position).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(90000 + Rnd() * 10000) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(EmitID).Velocity
                    Particles(Particlenumber).Position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(EmitID).Position + Particles(Particlenumber).vel.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(EmitDelay Mod EmitterRadius)
                    Particles(Particlenumber).colvivid = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(EmitID).ColorVivid
                    Particles(Particlenumber).col = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(EmitID).ColorReal



                    ' Per-particle scale between 2 and 3, later multiplied by the value computed
                    ' from normpos.
                    Particles(Particlenumber).mtv3dScale = CSng((Rnd() * 0.5 + 1) * 2)
                    Particles(Particlenumber).oldcol = GetParticleColor(Particlenumber)
                    Particles(Particlenumber).Updated = True
                    Dim normpos As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Particles(Particlenumber).Position)
                    Dim scaler As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(normpos, 30) * Particles(Particlenumber).mtv3dScale
                    ParticleMesh.SetScale(scaler, scaler, scaler, Particlenumber)

                    SetLerpColor(Particlenumber)
                    ParticleMesh.SetPosition(normpos.x, normpos.y, normpos.z, Particlenumber)
                    Exit For
                End If
            Next
        End If
    End Sub

    Sub CreateParticleSystem(ByVal num As Integer)
        Dim Amount As Integer = 50
        ' Emission interval between 3000 and 3099 time units.
        EmitterRadius = 3000 + Int(Rnd() * 100)
        ' CreateParticles clears Updating and Emitting, so they are set to True only after it
        ' returns.
        CreateParticles(Amount)
        Updating = True
        Emitting = True
        ' Starting EmitDelay at the current time delays the first emission by one full interval.
        EmitDelay = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        EmitID = num
    End Sub
End Class
End Namespace
