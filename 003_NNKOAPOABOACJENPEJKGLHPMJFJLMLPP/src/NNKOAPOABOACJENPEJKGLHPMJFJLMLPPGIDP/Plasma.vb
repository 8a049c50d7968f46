' Builds and drives a textured, glowing energy mesh and a set of shader passes, with most switches
' read from shared engine and game objects. InitPlasma must run first, since it resolves
' m_nMaterial and sets up the optional glow surface. CreateEnergyMesh comes next: it loads the
' mesh, applies that material and leaves the textures marked as not loaded. Update then loads
' textures lazily for the current energy type, recorded by SetEnergyType, and after that keeps
' rotation and material alpha current. RenderPasses renders into the glow surface and three other
' surfaces, DrawEffects composites the glow and a shader quad, and Render draws the mesh once its
' textures are in place.
Imports MTV3D65
Imports System.Math
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class Plasma
#Region "Variables"
    'glow
    Private m_pGlowEffect As TVGraphicEffect
    ''' <summary>
    ''' 512x512 surface handed to m_pGlowEffect in InitPlasma. RenderPasses renders into it only
    ''' while m_bGlowEnabled is True.
    ''' </summary>
    Private m_pGlowRenderSurface As TVRenderSurface

    Private m_pTopRenderTarget As TVRenderSurface
    Private m_pBotRenderTarget As TVRenderSurface

    'energy
    Private m_pEnergy As TVMesh
    Private m_ePlane As TV_PLANE
    'main plasma mesh
    Private m_pPlasmaMesh As TVMesh
    'rotation matrix
    Private m_tvmEnergy As TV_3DMATRIX
    ''' <summary>
    ''' Created in the constructor and used by both enable properties, GlowIntensity,
    ''' CreateEnergyMesh, Update, Render and UpdateMaterialColor without any null check. It is
    ''' public, so it must not be set to Nothing from outside.
    ''' </summary>
    Public m_pMisc As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    ''' <summary>
    ''' Intensity of the plasma glow
    ''' </summary>
    ''' <remarks></remarks>
    Private m_fGlowIntensity As Single
    'enabled
    Private m_bPlasmaEnabled As Boolean

    'energy mesh
    Private m_pEnergy3 As TVMesh
    Private m_pEnergy2 As TVMesh
    'offset added to the position while following an orbit
    Private m_vOrbitOffset As TV_3DVECTOR
    'is the offset applied on the next position update?
    Private m_bFollowOrbit As Boolean
    'material of the energy mesh
    Private m_nMaterial As Integer
    'is the glow effect available?
    Private m_bGlowEnabled As Boolean
    'have the energy textures been loaded?
    Private m_bEnergyLoaded As Boolean
#End Region
    ''' <summary>
    ''' Glow stays off until InitPlasma gets a non-null glow render surface. Until then DrawEffects
    ''' and RenderPasses skip the glow path.
    ''' </summary>
    Public Sub New()
        m_pMisc = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        m_bGlowEnabled = False
    End Sub

    ''' <summary>
    ''' Appends a flat fan of separate triangles to m_pPlasmaMesh in the XY plane, with normals
    ''' along -Z. Each segment adds three vertices: the rim point at the current angle, the origin,
    ''' and the rim point one step further on. The arc starts on the +X axis and turns
    ''' counter-clockwise. Unlike most public methods here, this one returns early when the check is
    ''' True rather than when it is False.
    ''' </summary>
    Public Sub Generate2DCircle(ByVal fRadius As Single, ByVal fAngle As Single)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1212) Then Exit Sub

        ' The segment count is always fAngle / 8, so every segment spans 8 degrees. For example,
        ' fAngle = 360 gives 45 segments of 8 degrees each. CInt rounds half to even, so fAngle =
        ' 100 gives 12.5, which becomes 12 segments, and only 96 degrees are drawn. An fAngle of 3
        ' or less rounds to 0 and adds nothing.
        Dim fNumSegments As Single
        Dim vCenter As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0, 0, 0)

        ' Primitive type and cull mode are set before any vertex is added, and are passed as the
        ' raw enum values 5 and 1.
        m_pPlasmaMesh.SetPrimitiveType(CType(5, CONST_TV_PRIMITIVETYPE))
        m_pPlasmaMesh.SetCullMode(CType(1, CONST_TV_CULLING))

        'get the number of segments
        fNumSegments = CSng(0.125 * fAngle)

        Dim nLoop As Integer
        Dim pos As TV_3DVECTOR
        Dim fAngleSum As Single
        Dim fStartAngle As Single

        ' The step is computed in radians, because Cos and Sin take radians. For 360 degrees and
        ' 45 segments the step is 2*PI/45, about 0.1396. An fAngle of 0 makes this 0/0, a NaN, but
        ' then the loop body never runs.
        fAngleSum = 0
        'get the angle between each segment
        fStartAngle = CSng(fAngle * PI / 180 / fNumSegments)

        ' Each pass emits a full triangle. Rim vertices are duplicated between neighbouring
        ' triangles rather than shared, so the mesh grows by 3 vertices per segment.
        For nLoop = 1 To CInt(fNumSegments)

            'add vertices
            pos.x = CSng(fRadius * Cos(fAngleSum))
            pos.y = CSng(fRadius * Sin(fAngleSum))
            pos.z = 0
            m_pPlasmaMesh.AddVertex(pos.x, pos.y, pos.z, 0, 0, 0, 0, 0, -1)

            'center vertex
            m_pPlasmaMesh.AddVertex(vCenter.x, vCenter.y, vCenter.z, 0, 0, 0, 0, 0, -1)

            ' The second rim vertex of this triangle uses the advanced angle. The next iteration's
            ' first rim vertex then lands on the same point, which keeps the fan closed.
            fAngleSum = fAngleSum + fStartAngle

            'add vertices
            pos.x = CSng(fRadius * Cos(fAngleSum))
            pos.y = CSng(fRadius * Sin(fAngleSum))
            pos.z = 0
            m_pPlasmaMesh.AddVertex(pos.x, pos.y, pos.z, 0, 0, 0, 0, 0, -1)

        Next nLoop

    End Sub
    ''' <summary>
    ''' The stored intensity is forwarded to m_pMisc at once. PlasmaEnabled, PlasmaActive and Update
    ''' re-send the stored value later whenever the effect is switched on or textures finish
    ''' loading.
    ''' </summary>
    Public Property GlowIntensity() As Single
        Get
            Return m_fGlowIntensity
        End Get
        Set(ByVal Value As Single)
            m_fGlowIntensity = Value
            m_pMisc.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(Value)
        End Set
    End Property
    ''' <summary>
    ''' Shares m_bPlasmaEnabled with PlasmaActive. Enabling re-sends the stored glow intensity to
    ''' m_pMisc, and disabling makes a different m_pMisc call.
    ''' </summary>
    Public Property PlasmaEnabled() As Boolean
        Get
            Return m_bPlasmaEnabled
        End Get
        Set(ByVal Enable As Boolean)
            If Enable = True Then
                m_pMisc.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM((m_fGlowIntensity))
            Else
                m_pMisc.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            End If
            m_bPlasmaEnabled = Enable
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the same flag as PlasmaEnabled. Enabling adds an extra m_pMisc call after
    ''' the intensity is sent. Disabling uses the same m_pMisc call that InitPlasma,
    ''' CreateEnergyMesh and Update use, not the one PlasmaEnabled uses.
    ''' </summary>
    Public Property PlasmaActive() As Boolean
        Get
            Return m_bPlasmaEnabled
        End Get
        Set(ByVal Enable As Boolean)
            If Enable = True Then
                m_pMisc.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM((m_fGlowIntensity))
                m_pMisc.LDKEHKFAEIBIPMCMCODLGFMCHNPPEODPEFFB()
            Else
                m_pMisc.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            End If
            m_bPlasmaEnabled = Enable
        End Set
    End Property
    ''' <summary>
    ''' Recomputes the energy mesh orientation and caches it in m_tvmEnergy. It needs m_pEnergy3 to
    ''' exist, so it is only valid after CreateEnergyMesh, which calls it last. If the selected
    ''' value matches neither case, the mesh keeps its previous rotation.
    ''' </summary>
    Public Sub UpdateRotation()

        Dim tvmatRot As TV_3DMATRIX
        Dim tvmatResult As TV_3DMATRIX
        Dim tvmatTemp As TV_3DMATRIX
        Dim tvmatTilt As TV_3DMATRIX

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1216) Then Exit Sub

        ' tvmatRot stays the identity. It is only the left operand of the first multiply, so the
        ' product simply starts from the matrix returned by the shared setup object.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(tvmatRot)

        Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.CAILNBIENHDIMCDELCPFGCIMMNHBILJNOFAL
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94654)
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJJMEALICJENFIGNBLEGKGLHFCDCENLHLMJD Then
                    ' Each multiply appends a factor on the right of the running product: base,
                    ' then a Y rotation of -102, then an X tilt of 6. Matrix products do not
                    ' commute, so reordering these calls changes the final orientation.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(tvmatResult, tvmatRot, LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM.FLNCPANJMMFBJNGAOJGOPAANBGAMNOMEFGJI())

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(tvmatTemp, -102)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(tvmatResult, tvmatResult, tvmatTemp)

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationX(tvmatTilt, 6)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(tvmatResult, tvmatResult, tvmatTilt)

                    ' When the shared flag is set, its matrix is appended last, after the fixed
                    ' rotations.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(tvmatResult, tvmatResult, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.OFCCFBBCGCLAAMNALACOPIKHLOOHOPIIGMAF)
                    End If

                    m_pEnergy3.SetRotationMatrix(tvmatResult)
                    m_tvmEnergy = tvmatResult
                Else
                    ' This branch skips the base matrix and the tilt, and uses only a Y rotation
                    ' of -87 plus the optional shared matrix.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(tvmatTemp, -87)
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(tvmatTemp, tvmatTemp, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.OFCCFBBCGCLAAMNALACOPIKHLOOHOPIIGMAF)
                    End If
                    m_pEnergy3.SetRotationMatrix(tvmatTemp)
                    m_tvmEnergy = tvmatTemp
                End If
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94668)
                ' Second case: a single Y rotation of -137.8, with the same optional shared matrix
                ' appended.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(tvmatTemp, -137.8F)

                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(tvmatTemp, tvmatTemp, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.OFCCFBBCGCLAAMNALACOPIKHLOOHOPIIGMAF)
                End If

                m_pEnergy3.SetRotationMatrix(tvmatTemp)
                m_tvmEnergy = tvmatTemp
        End Select

    End Sub
    ''' <summary>
    ''' Returns a string from the shared lookup. CreateTexturePackage uses all of it except its last
    ''' two characters.
    ''' </summary>
    Private Function GetPackagePassword() As String
        Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94684)
    End Function

    ''' <summary>
    ''' Dev
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateTexturePackage()

        'Create the package file

        Dim ID As Integer
        ' Creates a package file under the base path and adds two files to it under the returned
        ' package ID. The package is closed with that same ID.
        Dim pPackage As TVPackage

        pPackage = New TVPackage()
        ID = pPackage.CreatePackage(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94730))
        ' Left(s, Length - 2) drops the final two characters of the looked-up string. A string
        ' shorter than two characters would give Left a negative length and throw.
        pPackage.SetArchivePassword(Left(GetPackagePassword(), GetPackagePassword().Length - 2))

        pPackage.AddFile(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94758), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94806), ID)
        pPackage.AddFile(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94854), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94902), ID)
        pPackage.ClosePackage(ID)

    End Sub
    ''' <summary>
    ''' MAIN PLASMA EFFECT
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitPlasma()

        ' bType is False here and nothing changes it within this method.
        Dim bType As Boolean
        bType = False

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1220) Then Exit Sub

        ' m_nMaterial is resolved here by name. CreateEnergyMesh and UpdateMaterialColor both use
        ' it, so InitPlasma has to run before either of them.
        m_nMaterial = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FNAPKHFHLNDOHNCDIFGGNALBCDPFFDBPFOJJ.BNCPHKOIOAEFCPBDKCJOLPJMHHKFHNKCHEDK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94950))

        m_pMisc.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()

        Dim oSetup As New LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM()
        oSetup.JHGGJPOPAENFNKGEFONONAGPPJBEDOHAAACI()

        BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.AAEEIPKOCCPPFBOBDKBAPNDCMNCEACEGFMFO()

        ' Glow is set up only when this shared option is on. Otherwise m_bGlowEnabled keeps the
        ' False set by the constructor.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.NFNDFFOEMEDPKOOMHHCPEEFGKCBILENHAOKB Then

            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC
                Dim sE As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94976)
                .ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(sE, False)
            End With

            m_pGlowEffect = New TVGraphicEffect()
            ' The 512x512 size matches the area DrawEffects covers with its fullscreen shader
            ' quad.
            m_pGlowRenderSurface = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateRenderSurface(512, 512, True, CType(-1, CONST_TV_RENDERSURFACEFORMAT))
            m_pGlowEffect.InitGlowEffect(m_pGlowRenderSurface)

            ' m_bGlowEnabled is the only switch DrawEffects and RenderPasses check before touching
            ' the glow objects. It is set only when the surface was created, and the failure path
            ' only logs a message.
            If Not (m_pGlowRenderSurface Is Nothing) Then
                m_bGlowEnabled = True
            Else
                With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC
                    Dim sE As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95034)
                    .ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(sE, False)
                End With
            End If
        End If

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.LGDFDAAEAOKJOPFFMCFMICGPBDALBNBANEFN And bType Then
            m_pBotRenderTarget = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateRenderSurfaceEx(-1, -1, CType(0, CONST_TV_RENDERSURFACEFORMAT), True, True, 1.0F)

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POABLKFCAEGIOHOGAPNNLKCCAPOIIFODCAGN = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateShader(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95106))
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POABLKFCAEGIOHOGAPNNLKCCAPOIIFODCAGN.CreateFromEffectFile( _
              JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & _
              FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95114))

            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Builds the energy mesh from an X file under the base path and prepares it for blending. The
    ''' mesh is created disabled, and Render draws it directly once Update has loaded textures.
    ''' </summary>
    Public Sub CreateEnergyMesh()

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1224) Then Exit Sub

        m_pEnergy3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95156))
        m_pEnergy3.LoadXFile(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95178))
        m_pEnergy3.SetTextureModEnable(True)
        m_pEnergy3.SetTextureModTranslationScale(1.0F, 1.0F, -2.0F, 1.0F)
        m_pEnergy3.SetCollisionEnable(False)

        m_pEnergy3.Enable(False)


        ' The same material goes on indexes 0 and 1, the two indexes Update later gives the
        ' textures n and t.
        m_pEnergy3.SetMaterial(m_nMaterial, 0)
        m_pEnergy3.SetMaterial(m_nMaterial, 1)
        m_pEnergy3.SetAlphaTest(False)
        m_pEnergy3.SetBlendingMode(CType(1, CONST_TV_BLENDINGMODE))
        m_pEnergy3.SetLightingMode(CType(2, CONST_TV_LIGHTINGMODE), 0, 0)

        m_pEnergy3.SetGroupEnable(0, True)
        m_pEnergy3.SetGroupEnable(1, True)
        ' Normals are recomputed after loading, because lighting mode 2 is set just above.
        m_pEnergy3.ComputeNormalsEx(True)

        m_pMisc.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
        m_pMisc.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(4)

        ' Applies the current alpha from m_pMisc to m_nMaterial, so the mesh has a valid colour
        ' before its first frame.
        UpdateMaterialColor()

        ' Marks the textures as not loaded, so the next Update selects and loads them for the
        ' current energy type.
        m_bEnergyLoaded = False

        UpdateRotation()

    End Sub

    ''' <summary>
    ''' Draws the finished glow and a shader quad. The glow was rendered and updated by
    ''' RenderPasses, so RenderPasses must run before this. Like Generate2DCircle, it exits when the
    ''' check is True.
    ''' </summary>
    Public Sub DrawEffects()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1228) Then Exit Sub

        ' Both the shared option and a successful glow setup are required. Either one alone leaves
        ' m_pGlowEffect unused.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.POEHCLDKEEJCFFJHMHHIJADHGENDLBPHJKOK And m_bGlowEnabled Then

            m_pGlowEffect.DrawGlow()

        End If

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NHBPFDDKEEGGOLDIOACHCPPMPHHBKNBJPHLL Then


            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Action_Begin2D()

            ' Of passes 0 to 5, only 2 and 5 stay enabled for the composite quad. RenderPasses
            ' leaves its own pass mask behind, so all six passes are set explicitly here.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(0, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(1, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(2, True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(3, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(4, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(5, True)

            'DrawShader
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_FullscreenQuadWithShader(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG, 0, 0, 512, 512)


            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Action_End2D()


            ' Checked after Action_End2D so the 2D block is always closed first. Any error text is
            ' forwarded with a prefix string from the lookup.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.GetLastError() <> "" Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95200) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.GetLastError().ToString(), Nothing)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Check is False here and nothing changes it within this method.
    ''' </summary>
    Public Sub RenderToTarget()

        Dim Check As Boolean
        Check = False

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHAPDCJIGEOJLEKLOCGEAKEKFBCFHAAEOGMM.LGDFDAAEAOKJOPFFMCFMICGPBDALBNBANEFN And Check Then

            m_pBotRenderTarget.StartRender(False)

            m_pBotRenderTarget.SetNewCamera(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP)


            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.RenderAll(True)

            m_pBotRenderTarget.EndRender()
        End If
    End Sub

    ''' <summary>
    ''' Fills the off-screen surfaces that DrawEffects and the shader read later. It exits when the
    ''' check is True.
    ''' </summary>
    Public Sub RenderPasses()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1232) Then Exit Sub


        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.POEHCLDKEEJCFFJHMHHIJADHGENDLBPHJKOK And m_bGlowEnabled Then
            ' Renders into the glow surface twice: first through the shared object's call, then
            ' the whole scene. UpdateGlow runs only after both are finished, so the glow is built
            ' from the complete contents.
            m_pGlowRenderSurface.StartRender(False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.KLGPDBFNNHNJIHIAICFNNCOMACFBEHMKHKPM()
            m_pGlowRenderSurface.EndRender()
            m_pGlowRenderSurface.StartRender(True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.RenderAll(True)
            m_pGlowRenderSurface.EndRender()
            m_pGlowEffect.UpdateGlow()
        End If

        ' Three surfaces are rendered in turn, each with its own pass mask: the first with pass 0,
        ' the second with passes 2 and 3, the third with passes 2 and 4. All three renders run
        ' inside one Begin2D/End2D pair.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NHBPFDDKEEGGOLDIOACHCPPMPHHBKNBJPHLL Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Action_Begin2D()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKEECIIGGMMEEPAIGNKMOMHCPDFPOLOAFMAE.StartRender()

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(0, True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(1, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(2, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(3, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(4, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(5, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.RenderAll(True)

            ' The first surface's texture is bound to a named shader parameter before that surface
            ' ends rendering. This happens before the second and third surfaces render, so both of
            ' those passes can read it.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetEffectParamTexture(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95232), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKEECIIGGMMEEPAIGNKMOMHCPDFPOLOAFMAE.GetTexture())

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKEECIIGGMMEEPAIGNKMOMHCPDFPOLOAFMAE.EndRender()


            ' Pass 2 is enabled in this pass, in the next one and in DrawEffects. Only the second
            ' pass it is paired with changes: 3 here, 4 next, 5 in DrawEffects.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PIEGDFCNOJLCGDJMEDCHMOGHIBBBCJHFELIA.StartRender()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(0, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(1, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(2, True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(3, True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(4, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(5, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.RenderAll(True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PIEGDFCNOJLCGDJMEDCHMOGHIBBBCJHFELIA.EndRender()

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEGNCOEHMGKIMOBCOBOMCGKJJOMNHLBKBCGO.StartRender()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(0, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(1, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(2, True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(3, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(4, True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.MJHGFMFCKFGMCMODEGGMPBHNDIHKKHFEMIKG.SetPassEnable(5, False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.RenderAll(True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEGNCOEHMGKIMOBCOBOMCGKJJOMNHLBKBCGO.EndRender()


            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Action_End2D()
        End If

    End Sub
    ''' <summary>
    ''' Draws the energy mesh only after Update has loaded its textures and m_pMisc reports True.
    ''' Until then nothing is drawn, even though the mesh already exists.
    ''' </summary>
    Public Sub Render()

        If m_pMisc.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() And m_bEnergyLoaded Then
            m_pEnergy3.Render()
        End If
    End Sub
    ''' <summary>
    ''' Null-guarded, so it can be called before CreateEnergyMesh. SetPosition has no such guard.
    ''' </summary>
    Public Sub SetEnergyPosition(ByVal vPos As TV_3DVECTOR)
        If Not (m_pEnergy3 Is Nothing) Then m_pEnergy3.SetPosition(vPos.x, vPos.y, vPos.z)
    End Sub
    ''' <summary>
    ''' Converts the position and applies it to the mesh. The orbit offset is added only when
    ''' FollowOrbit was called since the last SetPosition. For example, an offset of (0,10,0) and a
    ''' position of (5,0,0) give (5,10,0). A second SetPosition without FollowOrbit would place the
    ''' mesh at (5,0,0) again.
    ''' </summary>
    Public Sub SetPosition(ByVal oPosition As VectorMath.DVector3)
        Dim vPos As TV_3DVECTOR
        vPos = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.EDMPNEMJDJKCBCIAGJKLNEAJCCKCDEMPAMDP(oPosition)


        'set offset
        If m_bFollowOrbit Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Add(vPos, vPos, m_vOrbitOffset)
        End If

        m_pEnergy3.SetPosition(vPos.x, vPos.y, vPos.z)

        ' Clearing the flag makes each FollowOrbit apply to exactly one SetPosition. To keep
        ' following, call FollowOrbit before every SetPosition.
        m_bFollowOrbit = False
    End Sub
    ''' <summary>
    ''' Stores the offset and arms it for the next SetPosition only. Calling this twice before
    ''' SetPosition keeps just the second offset.
    ''' </summary>
    Public Sub FollowOrbit(ByVal vOffset As TV_3DVECTOR)

        m_bFollowOrbit = True
        m_vOrbitOffset = vOffset

    End Sub
    ''' <summary>
    ''' The colour is always white, and only the alpha comes from m_pMisc. CreateEnergyMesh calls
    ''' this once, and Update calls it again whenever m_pMisc reports a change.
    ''' </summary>
    Public Sub UpdateMaterialColor()
        'color
        Dim Color As New TV_COLOR(1.0!, 1.0!, 1.0!, m_pMisc.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL())

        'set color
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FNAPKHFHLNDOHNCDIFGGNALBCDPFFDBPFOJJ.CIEBHHGMABHKLLEBKMHIGFPJENMLGGLEPKJK(m_nMaterial, Color)
    End Sub
    ''' <summary>
    ''' Makes the next Update select and load the textures again.
    ''' </summary>
    Public Sub ResetEnergy()
        m_bEnergyLoaded = False
    End Sub

    ''' <summary>
    ''' Comparing against one looked-up value turns the effect off and leaves the stored type
    ''' unchanged. Any other value turns the effect on and forces a texture reload. It also stores
    ''' the value in shared state, and Update's Select Case reads it on its next call.
    ''' </summary>
    Public Sub SetEnergyType(ByVal oE As String)

        If oE = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95252) Then
            PlasmaEnabled = False

        Else
            PlasmaEnabled = True
            ResetEnergy()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NIEGOAFOOECFABMOJDHCEPMHNILCEHMPJJPA = oE
        End If

    End Sub
    ''' <summary>
    ''' Keeps rotation and material alpha current once textures are loaded, and tries to load them
    ''' until it succeeds. It also advances a shared object by twice the elapsed time.
    ''' </summary>
    Public Sub Update()

        Dim nGlowTex As Integer

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1236) Then Exit Sub

        ' With this shared flag set, the rotation is rebuilt on every Update, so changes to the
        ' shared matrix show up straight away.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CHAOGAHFKMPHPLAHPEMOJIINMGIFJIKHPJLL.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
            UpdateRotation()
        End If

        ' After loading, only the per-update m_pMisc call and an optional colour refresh run.
        ' Texture lookup is skipped until ResetEnergy, SetEnergyType or CreateEnergyMesh clears
        ' the flag.
        If m_bEnergyLoaded Then
            m_pMisc.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            If m_pMisc.ADCBLMPKDNHKPPAAPHKDEDNHOPHKNPAGAODE() Then
                UpdateMaterialColor()
            End If
        Else

            Dim n, t, nPowerLevel As Integer

            ' m_bEnergyLoaded is set only inside a matching case. If the lookup fails, or the type
            ' matches no case, the flag stays False and this block runs again on the next Update.
            Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NIEGOAFOOECFABMOJDHCEPMHNILCEHMPJJPA
                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95264)
                    ' This first case assigns both textures and marks them loaded without checking
                    ' that n and t are positive. The other three cases do check.
                    nPowerLevel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.DOPMLEGHIAHABECPGGLJAIEEMKOEGDJDFDME(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.NHGHJLFAFGOICDBIACMENAJGGBLHGLLHIMOD, 16, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95278))
                    n = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95292))
                    t = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95306))
                    m_pEnergy3.SetTexture(n, 0)
                    m_pEnergy3.SetTexture(t, 1)
                    m_bEnergyLoaded = True
                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95320)
                    n = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95340))
                    t = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95362))
                    ' Both textures must be positive, because a value of 0 or less means the
                    ' lookup found nothing. On success, the glow intensity is re-sent so the newly
                    ' textured mesh glows at the stored level.
                    If (n > 0) And (t > 0) Then
                        m_pEnergy3.SetTexture(n, 0)
                        m_pEnergy3.SetTexture(t, 1)
                        m_bEnergyLoaded = True
                        m_pMisc.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(GlowIntensity)
                    End If
                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95384)
                    nGlowTex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95398))
                    n = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95420))
                    t = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95444))
                    If (n > 0) And (t > 0) Then
                        m_pEnergy3.SetTexture(n, 0)
                        m_pEnergy3.SetTexture(t, 1)
                        m_bEnergyLoaded = True
                        m_pMisc.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(GlowIntensity)
                    Else
                        ' Each missing texture is reported on its own, so a failed load can log
                        ' one or two messages. It then retries on every later Update.
                        If n <= 0 Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OLOLHHAHDDJOFBFFPNKIADKFCNAFBPKGLFEH.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95468), True), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95518))
                        If t <= 0 Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OLOLHHAHDDJOFBFFPNKIADKFCNAFBPKGLFEH.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95542), True), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95592))
                    End If
                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95616)
                    n = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95638))
                    t = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95662))
                    If (n > 0) And (t > 0) Then
                        m_pEnergy3.SetTexture(n, 0)
                        m_pEnergy3.SetTexture(t, 1)
                        m_bEnergyLoaded = True
                        m_pMisc.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(GlowIntensity)
                    Else
                        ' Same check and reporting as the previous case, with different texture
                        ' names.
                        If n <= 0 Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OLOLHHAHDDJOFBFFPNKIADKFCNAFBPKGLFEH.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95686), True), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95736))
                        If t <= 0 Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OLOLHHAHDDJOFBFFPNKIADKFCNAFBPKGLFEH.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95760), True), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(95810))
                    End If
            End Select

            ' Checked only while textures are not yet loaded. When the shared call returns True
            ' and the other returns 4, the effect is switched off and the same m_pMisc call
            ' InitPlasma makes is repeated.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.CFLEEGGBMEAADINHKOAOHJGPIOBCPJKJGJOE() And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.EDKNLGEFDNOFJJFBJODAPPKPMMLLHANDLJMB() = 4 Then
                PlasmaEnabled = False : m_pMisc.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            End If
        End If

        ' Waits until the frame counter has passed 4. The value passed is twice the elapsed time,
        ' so an Elapsed of 16 sends 32.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JODFMLCDOFPMMHELNLJMONPNMJIDGAIPFLEF AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount > 4 Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.OAAGLFFFHKPHJMEHLHLPJPGLJFAJLKGNCIFN(2 * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed, 0)
        End If

    End Sub

End Class
End Namespace
