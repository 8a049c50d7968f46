' Builds one mesh for a chosen effect shape and, on each draw, fits that mesh to a particle by
' scaling, rotating and positioning it from the particle's data. Create must run first, because it
' assigns Mesh, CurrentType, CollisionEnabled and MaterialIndex, and every other member reads
' them. DrawEx drives each frame: it reads the particle, sets the transform, then calls
' AdvancedCollisionTest and switches texture blending on the stored material through
' EnableTextureBlend or DisableTextureBlend. AdvancedCollisionTest caches its answer per frame
' count in LastCheckedFrame and LastResult. The mesh starts disabled and shows only after DrawEx
' or SetVisible(True).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class Emitter

#Region ":Variables:"
    ''' <summary>
    ''' Index returned by the material lookup in Create; SetMaterial and both texture-blend methods
    ''' use this same value, so reassigning it would split the mesh from the material being toggled.
    ''' </summary>
    Private MaterialIndex As Integer
    Private Mesh As MTV3D65.TVMesh
    ''' <summary>
    ''' Per-frame cache for AdvancedCollisionTest. Both start at their defaults (0 and False), so a
    ''' test asked for while the frame count is still 0 returns False without running.
    ''' </summary>
    Private LastCheckedFrame As Integer
    Private LastResult As Boolean
    Private CurrentType As EmitterType
    ''' <summary>
    ''' Set True in Create and cleared only for the three shield types; DrawEx runs the collision
    ''' test only while this is True. It is kept in step with Mesh.SetCollisionEnable.
    ''' </summary>
    Private CollisionEnabled As Boolean
#End Region

#Region ":Enums:"
    ''' <summary>
    ''' Values run 0 to 7. Create picks the geometry by value and DrawEx picks the scale, position
    ''' and rotation rules, so a new member needs a case in each Select.
    ''' </summary>
    Enum EmitterType
        CONE = 0
        CYLINDER
        EMISSION
        FIRE
        LASER
        SHIELD_LIN
        SHIELD_LOG
        SHIELD_TAN
    End Enum
#End Region

    ''' <summary>
    ''' Only calls a shared routine; no mesh exists until Create, so Visible, Destroy and DrawEx
    ''' would hit a Nothing Mesh before then.
    ''' </summary>
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Reports whether the mesh is enabled, which DrawEx, SetVisible and the no-body path in DrawEx
    ''' control.
    ''' </summary>
    Public ReadOnly Property Visible() As Boolean
        Get
            Return Mesh.IsEnabled()
        End Get
    End Property
#End Region

#Region ":Methods:"
    ''' <summary>
    ''' Releases the mesh; run Create again before using any other member.
    ''' </summary>
    Public Sub Destroy()
        Mesh.Destroy()
    End Sub

    ''' <summary>
    ''' When the guard call with 2800 returns True, Create leaves every field as it was and builds
    ''' nothing.
    ''' </summary>
    Public Sub Create(ByVal Mode As EmitterType)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2800) Then Return

        Mesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder()
        CurrentType = Mode
        CollisionEnabled = True
        Mesh.SetCollisionEnable(True)
        ' Cone and cylinder use radius 0.5, height 1 and 16 segments. The three builder cases
        ' share one routine: EMISSION passes 0.8 and 0.1, while FIRE and LASER pass identical
        ' arguments. All shield types start as the same unit box and differ only in how DrawEx
        ' stretches them.
        Select Case CurrentType
            Case Emitter.EmitterType.CONE
                Mesh.CreateCone(0.5F, 1, 16, True)
            Case Emitter.EmitterType.CYLINDER
                Mesh.CreateCylinder(0.5F, 1, 16)
            Case Emitter.EmitterType.EMISSION
                DBLGOBOBBMPJEBNMAIEONLKELPLNFECPJBMH.EFEMMLPFHPIDICHDNKIAEJIKHOKPKJNFAFKA(Mesh, 0.8, 0.1, 36, 16)
            Case Emitter.EmitterType.FIRE
                DBLGOBOBBMPJEBNMAIEONLKELPLNFECPJBMH.EFEMMLPFHPIDICHDNKIAEJIKHOKPKJNFAFKA(Mesh, 1, 0.04, 36, 16)
            Case Emitter.EmitterType.LASER
                DBLGOBOBBMPJEBNMAIEONLKELPLNFECPJBMH.EFEMMLPFHPIDICHDNKIAEJIKHOKPKJNFAFKA(Mesh, 1, 0.04, 36, 16)
            Case Emitter.EmitterType.SHIELD_LIN
                Mesh.CreateBox(1, 1, 1)
            Case Emitter.EmitterType.SHIELD_LOG
                Mesh.CreateBox(1, 1, 1)
            Case Emitter.EmitterType.SHIELD_TAN
                Mesh.CreateBox(1, 1, 1)
        End Select

        ' Shifts the unit-height cone or cylinder up by 0.5 so one end sits at the origin, then
        ' turns it 90 about X so its height lies on the Z axis. This is why the CYLINDER draw path
        ' scales Z by ScaleY. The second transform is applied after the first, so swapping them
        ' would rotate about a different point.
        If CurrentType = Emitter.EmitterType.CONE OrElse _
            CurrentType = Emitter.EmitterType.CYLINDER Then

            Dim MTV_ROT_MAT As New MTV3D65.TV_3DMATRIX
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(MTV_ROT_MAT, 0, 0.5F, 0)
            Mesh.TransformByMatrix(MTV_ROT_MAT)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationX(MTV_ROT_MAT, 90)
            Mesh.TransformByMatrix(MTV_ROT_MAT)
        ElseIf CurrentType = Emitter.EmitterType.SHIELD_LIN OrElse _
                CurrentType = Emitter.EmitterType.SHIELD_LOG OrElse _
                CurrentType = Emitter.EmitterType.SHIELD_TAN Then

            ' Shields skip collision, so DrawEx never changes their blend state after Create
            ' enables it.
            CollisionEnabled = False
            Mesh.SetCollisionEnable(False)
        End If

        ' Render state is fixed here once. The lighting mode is set twice and the second call
        ' leaves it MANAGED. Enable(False) keeps the mesh hidden until the first DrawEx, and the
        ' cull mode is the enum value 1.
        Mesh.SetLightingMode(MTV3D65.CONST_TV_LIGHTINGMODE.TV_LIGHTING_NONE)
        Mesh.SetBlendingMode(MTV3D65.CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
        Mesh.SetAlphaTest(False, 128, False)
        Mesh.SetLightingMode(MTV3D65.CONST_TV_LIGHTINGMODE.TV_LIGHTING_MANAGED)
        Mesh.Enable(False)
        Mesh.SetCullMode(CType(1, MTV3D65.CONST_TV_CULLING))

        ' The material comes from a lookup keyed by another shared call's result. It is stored and
        ' applied, and blending is switched on as the starting state.
        MaterialIndex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FNAPKHFHLNDOHNCDIFGGNALBCDPFFDBPFOJJ.BNCPHKOIOAEFCPBDKCJOLPJMHHKFHNKCHEDK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(155996))
        Mesh.SetMaterial(MaterialIndex)
        EnableTextureBlend()
    End Sub

    ''' <summary>
    ''' Turns blending on for MaterialIndex; DrawEx calls this when no collision is found.
    ''' </summary>
    Public Sub EnableTextureBlend()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FNAPKHFHLNDOHNCDIFGGNALBCDPFFDBPFOJJ.MGEFBGDPFGEALOJOLAEGIJDEPJILLHJLNLGC(MaterialIndex)
    End Sub

    ''' <summary>
    ''' Turns blending off for MaterialIndex; DrawEx calls this while a collision is found.
    ''' </summary>
    Public Sub DisableTextureBlend()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FNAPKHFHLNDOHNCDIFGGNALBCDPFFDBPFOJJ.NOMHFGHCGLGCIKJJGHJMEJNLNOKOFDONNIMO(MaterialIndex)
    End Sub

    ''' <summary>
    ''' Fits the mesh to one particle for this frame. The 2804 guard returns with the mesh
    ''' untouched, and a particle with no body hides the mesh and stops.
    ''' </summary>
    Public Sub DrawEx(ByVal ParticleIndex As Integer)
        Dim Matrix As MTV3D65.TV_3DMATRIX
        Dim MatLen As Single
        Dim Scale, ScaleX, ScaleY As Single
        Dim NewPos As MTV3D65.TV_3DVECTOR

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2804) Then Return

        'if this particle has no body then disable it
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(ParticleIndex) = False Then

            Mesh.Enable(False)
            Exit Sub

        End If

        'get orientation matrix and range of particle
        Matrix = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG().GetRotationMatrix()
        MatLen = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).LDIOFJBBGGGOIEMPEONOHDOFECIGAEJDJBJP()

        Select Case (CurrentType)
            Case Emitter.EmitterType.EMISSION, _
                 Emitter.EmitterType.FIRE, _
                 Emitter.EmitterType.LASER

                ' For example, a MatLen of 2 gives 5, and Math.Max then raises that to the
                ' particle's own floor value if the floor is larger.
                Scale = MatLen * 2.5
                Scale = Math.Max(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.BDGPGMDILGNPFDHMPCBLCCFCJJIGBGECBHBI(ParticleIndex), Scale)

            Case Emitter.EmitterType.SHIELD_LIN, _
                 Emitter.EmitterType.SHIELD_LOG, _
                 Emitter.EmitterType.SHIELD_TAN

                ' Shields take the larger of a per-particle value and MatLen, so ScaleX is never
                ' below MatLen.
                ScaleX = Math.Max(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.BCLLLBAGMIJCCIOIGMFPDHAHIKKILALPGLKG(ParticleIndex), MatLen)

            Case Emitter.EmitterType.CONE, _
                 Emitter.EmitterType.CYLINDER

                ' Cone and cylinder take both scales from shared values that don't depend on the
                ' particle.
                ScaleX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.OOFOHIEDGNDNOEGIJOONIDFEFOLJAEPNDLIA()
                ScaleY = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.JOHDGMAHECBPJKNMJMFJDAGHEDPNKBMAAMPO()

        End Select

        Select Case (CurrentType)

            Case Emitter.EmitterType.EMISSION, _
                 Emitter.EmitterType.FIRE, _
                 Emitter.EmitterType.LASER

                'set scale to particle length
                Mesh.SetScale(Scale, Scale, Scale)

                'get the center point of the particle
                NewPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN()

            Case Emitter.EmitterType.SHIELD_LIN

                ' Stretches the unit box along X. With ScaleX 2 the box becomes 7 x 0.16 x 0.16.
                ' SHIELD_LOG stretches along Y and SHIELD_TAN along Z in the same way.
                Mesh.SetScale(ScaleX * 3.5, ScaleX * 0.08, ScaleX * 0.08)

                'get the center point of the particle
                NewPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN()

            Case Emitter.EmitterType.SHIELD_LOG

                Mesh.SetScale(ScaleX * 0.12, ScaleX * 4.5, ScaleX * 0.12)

                'get the center point of the particle
                NewPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN()

            Case Emitter.EmitterType.SHIELD_TAN

                Mesh.SetScale(ScaleX * 0.08, ScaleX * 0.08, ScaleX * 3.5)

                'get the center point of the particle
                NewPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN()

            ' The offset vector from the particle is passed MatLen + ScaleY here, while CYLINDER
            ' passes only MatLen, so the cone sits further from the centre by the ScaleY term.
            Case Emitter.EmitterType.CONE

                'set scale base on particle height
                Mesh.SetScale(ScaleX, ScaleX, ScaleX)

                'get the center point of the particle and add half height to it to get starting point
                NewPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN() + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).OAAOGPMDPIOKBJIDEFDHDHFFFDMOHJIFONGF.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(MatLen + ScaleY).HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA()

            Case Emitter.EmitterType.CYLINDER

                'set scale base on particle height
                Mesh.SetScale(ScaleX, ScaleX, ScaleY)

                'get the center point of the particle and add half height to it to get starting point
                NewPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN() + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).OAAOGPMDPIOKBJIDEFDHDHFFFDMOHJIFONGF.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(MatLen).HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA()

        End Select

        'apply effect-specific rotation to particle
        Select Case (CurrentType)

            ' The rotation depends on the type. EMISSION and the shields use the particle
            ' orientation as it is, while FIRE and LASER combine it with a matrix built from two
            ' particle vectors.
            Case Emitter.EmitterType.EMISSION

                Mesh.SetRotationMatrix(Matrix)

            Case Emitter.EmitterType.FIRE

                Dim BottomMatrix As MTV3D65.TV_3DMATRIX

                ' The extra matrix is built from two vectors of the particle, and the product is
                ' stored back into BottomMatrix. Matrix products don't commute, so swapping the
                ' operands changes the result.
                BottomMatrix = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).CAMJEMAIIDBGDEPINJHGAMDCCAAEBDAIGINB().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).BBLNONDCNIMNAFOGGDGDJEIGNEMILJFHBEPF().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(BottomMatrix, Matrix, BottomMatrix)
                Mesh.SetRotationMatrix(BottomMatrix)

            Case Emitter.EmitterType.LASER

                Dim TopMatrix As MTV3D65.TV_3DMATRIX

                ' Same steps as FIRE, but the second vector comes from a different particle
                ' member.
                TopMatrix = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JMANDOKJLEIFKIKOKAHJMBJLELBGKKOPGAJK(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).CAMJEMAIIDBGDEPINJHGAMDCCAAEBDAIGINB().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).LAPEJPIHOPMCDFDHBJFCOPHBOCIJPLDKCMFJ().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(TopMatrix, Matrix, TopMatrix)
                Mesh.SetRotationMatrix(TopMatrix)

            Case Emitter.EmitterType.SHIELD_LIN, _
                 Emitter.EmitterType.SHIELD_TAN, _
                 Emitter.EmitterType.SHIELD_LOG

                Mesh.SetRotationMatrix(Matrix)

            Case Emitter.EmitterType.CONE, _
                 Emitter.EmitterType.CYLINDER

                Dim MTV_ANGLE_MATRIX As MTV3D65.TV_3DMATRIX

                ' The result of this look-at goes to MTV_ANGLE_MATRIX, which nothing below reads.
                ' Only the LookAtPoint call that follows turns the mesh.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixLookAt(MTV_ANGLE_MATRIX, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, 0, 0), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).OAAOGPMDPIOKBJIDEFDHDHFFFDMOHJIFONGF.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, 1, 0))
                ' Aims the mesh from its position as it stands before the SetPosition below,
                ' toward that point plus the particle vector scaled by MatLen. Moving SetPosition
                ' above this call would change the point it looks from.
                Mesh.LookAtPoint(Mesh.GetPosition() + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ParticleIndex).OAAOGPMDPIOKBJIDEFDHDHFFFDMOHJIFONGF.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(MatLen).HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())

        End Select

        'set translation to be center of particle
        Mesh.SetPosition(NewPos.x, NewPos.y, NewPos.z)

        'adv collision
        If CollisionEnabled = True Then
            ' A hit turns blending off and a miss turns it back on, so the visible look follows
            ' the latest cached collision result.
            If AdvancedCollisionTest() Then
                DisableTextureBlend()
            Else
                EnableTextureBlend()
            End If
        End If

        ' Every draw that passes both early exits shows the mesh. Only the no-body path or
        ' SetVisible(False) hides it again.
        SetVisible(True)

    End Sub

    ''' <summary>
    ''' Enables or disables the mesh to match the flag.
    ''' </summary>
    Public Sub SetVisible(ByVal TrueFalse As Boolean)
        If TrueFalse Then
            Mesh.Enable(True)
        Else
            Mesh.Enable(False)
        End If
    End Sub

    ''' <summary>
    ''' Tests the mesh against a box and returns the result, computed at most once per frame. The
    ''' cache check and the box setup both sit inside the 2808 guard; when that guard returns True,
    ''' CPos and NewLengthRad keep their zero defaults.
    ''' </summary>
    Public Function AdvancedCollisionTest() As Boolean
        Dim myCollisionResult As MTV3D65.TV_COLLISIONRESULT
        Dim TV3DMaxVec, TV3DMinVec As MTV3D65.TV_3DVECTOR
        Dim NewLengthRad, NewLengthMax, NewLengthMin, CPos As Double

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2808) Then

            'only do a collision check once per frame
            If LastCheckedFrame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount Then Return LastResult

            ' The radius, centre and corner vectors set on this line and the next few are all
            ' overwritten before the test reads them.
            NewLengthRad = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 500.0

            CPos = VectorMath.DVector3.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()).Position)

            'get max and min range of bounding box
            NewLengthMin = CPos - NewLengthRad
            NewLengthMax = CPos + NewLengthRad

            TV3DMinVec = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IMHHIJNODNMILLFOCLNJEOMLLPHBMKMGDADM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.x, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(NewLengthMin))

            TV3DMaxVec = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IMHHIJNODNMILLFOCLNJEOMLLPHBMKMGDADM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.x, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(NewLengthMax))

            NewLengthRad = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()).LDIOFJBBGGGOIEMPEONOHDOFECIGAEJDJBJP() * 5100.0F

            ' CPos is the distance between a shared position and the centre of the particle picked
            ' by a shared index.
            CPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Distance(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetPosition(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN())

            ' The half-range is fixed at 100, so a CPos of 250 gives Z bounds of 150 to 350.
            NewLengthRad = 100.0
            NewLengthMin = CPos - NewLengthRad

        End If

        ' Both corners take the same x and y from one shared vector and differ only in Z, set by
        ' the range worked out above.
        NewLengthMax = CPos + NewLengthRad

        'create a new min bounding box
        TV3DMinVec = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IMHHIJNODNMILLFOCLNJEOMLLPHBMKMGDADM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.x, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y, CSng(NewLengthMin))

        'create a new max bounding box
        TV3DMaxVec = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IMHHIJNODNMILLFOCLNJEOMLLPHBMKMGDADM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.x, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y, CSng(NewLengthMax))

        'do collision test
        myCollisionResult = New MTV3D65.TV_COLLISIONRESULT
        ' Test type 3 is cast from an integer; the result is read only through bHasCollided.
        Mesh.AdvancedCollision(TV3DMinVec, TV3DMaxVec, myCollisionResult, CType(3, MTV3D65.CONST_TV_TESTTYPE))

        ' The answer is stored with the current frame count, so later calls in the same frame
        ' return it without testing again.
        If myCollisionResult.bHasCollided Then

            'there was a collision
            LastResult = True

        Else

            'there was no collision
            LastResult = False

        End If

        'update last frame
        LastCheckedFrame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount

        ' Returns the same cached value that later calls in this frame will get.
        Return LastResult

    End Function
#End Region

End Class
End Namespace
