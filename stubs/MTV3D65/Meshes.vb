' Stand-in for the TrueVision3D 6.5 library (MTV3D65): meshes and mini-meshes, written from the program's calls.
' Nothing is drawn; transforms, vertices, normals, bounds and settings are kept and computed.
Namespace MTV3D65

    Public Class TVMesh
        Private Class Vtx
            Public P(9) As Single, C As Integer
        End Class
        Friend Name As String = ""
        Private mPos As TV_3DVECTOR, mScale As New TV_3DVECTOR(1, 1, 1), mRot As TV_3DMATRIX = M3.Ident()
        Private mMin As New TV_3DVECTOR(-0.5F, -0.5F, -0.5F), mMax As New TV_3DVECTOR(0.5F, 0.5F, 0.5F)
        Private mEnabled As Boolean = True, mTag As String = "", mShader As TVShader
        Private mStrip As Boolean
        Private ReadOnly mVerts As New List(Of Vtx)
        Private ReadOnly mTextures As New Dictionary(Of Integer, Integer), mMaterials As New Dictionary(Of Integer, Integer)
        Private ReadOnly mSettings As New Dictionary(Of String, Object)

        Public Sub SetPosition(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mPos = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Function GetPosition() As TV_3DVECTOR
            Return mPos
        End Function

        Public Sub SetScale(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mScale = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Sub SetRotationMatrix(ByVal m As TV_3DMATRIX)
            mRot = M3.RotOnly(m)
        End Sub

        Public Function GetRotationMatrix() As TV_3DMATRIX
            Return mRot
        End Function

        ' x = pitch, y = yaw, z = roll, in engine angle units.
        Public Sub SetRotation(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mRot = M3.YawPitchRoll(M3.Rad(y), M3.Rad(x), M3.Rad(z))
        End Sub

        Public Function GetRotation() As TV_3DVECTOR
            Return M3.Euler(mRot)
        End Function

        Public Sub SetQuaternion(ByVal q As TV_3DQUATERNION)
            mRot = M3.QuatToMat(q)
        End Sub

        Public Function GetQuaternion() As TV_3DQUATERNION
            Return M3.MatToQuat(mRot)
        End Function

        Public Sub RotateX(ByVal fAngle As Single)
            mRot = M3.Mul(M3.RotAxis(M3.Vec(1, 0, 0), M3.Rad(fAngle)), mRot)
        End Sub

        Public Sub RotateY(ByVal fAngle As Single)
            mRot = M3.Mul(M3.RotAxis(M3.Vec(0, 1, 0), M3.Rad(fAngle)), mRot)
        End Sub

        Public Sub RotateZ(ByVal fAngle As Single)
            mRot = M3.Mul(M3.RotAxis(M3.Vec(0, 0, 1), M3.Rad(fAngle)), mRot)
        End Sub

        Public Sub LookAtPoint(ByVal vTarget As TV_3DVECTOR)
            If Not M3.Dot(vTarget - mPos, vTarget - mPos) = 0 Then mRot = M3.LookRot(vTarget - mPos)
        End Sub

        Public Sub GetBasisVectors(ByRef vLook As TV_3DVECTOR, ByRef vUp As TV_3DVECTOR, ByRef vRight As TV_3DVECTOR)
            vLook = New TV_3DVECTOR(mRot.m31, mRot.m32, mRot.m33)
            vUp = New TV_3DVECTOR(mRot.m21, mRot.m22, mRot.m23)
            vRight = New TV_3DVECTOR(mRot.m11, mRot.m12, mRot.m13)
        End Sub

        ' World matrix: scale, then rotation, then position.
        Private Function World() As TV_3DMATRIX
            Dim s = M3.Ident()
            s.m11 = mScale.x : s.m22 = mScale.y : s.m33 = mScale.z
            Dim m = M3.Mul(s, mRot)
            m.m41 = mPos.x : m.m42 = mPos.y : m.m43 = mPos.z
            Return m
        End Function

        Public Sub Enable(ByVal bEnable As Boolean)
            mEnabled = bEnable
        End Sub

        Public Function IsEnabled() As Boolean
            Return mEnabled
        End Function

        Public Sub Destroy()
            mVerts.Clear()
            mEnabled = False
        End Sub

        Public Sub Render()
        End Sub

        Public Sub SetTag(ByVal sTag As String)
            mTag = sTag
        End Sub

        Public Function GetTag() As String
            Return mTag
        End Function

        Public Sub SetTexture(ByVal iTexture As Integer, Optional ByVal iGroup As Integer = -1)
            mTextures(iGroup) = iTexture
        End Sub

        Public Sub SetMaterial(ByVal iMaterial As Integer, Optional ByVal iGroup As Integer = -1)
            mMaterials(iGroup) = iMaterial
        End Sub

        Public Function GetMaterial(Optional ByVal iGroup As Integer = 0) As Integer
            Dim m As Integer
            If mMaterials.TryGetValue(iGroup, m) OrElse mMaterials.TryGetValue(-1, m) Then Return m
            Return 0
        End Function

        Public Sub SetShader(ByVal shader As TVShader)
            mShader = shader
        End Sub

        Public Sub SetPrimitiveType(ByVal eType As CONST_TV_PRIMITIVETYPE)
            mStrip = (eType = CONST_TV_PRIMITIVETYPE.TV_TRIANGLESTRIP)
        End Sub

        Public Sub SetLightingMode(ByVal eMode As CONST_TV_LIGHTINGMODE, Optional ByVal iParam1 As Integer = 0, Optional ByVal iParam2 As Integer = 0)
            mSettings("Lighting") = eMode
        End Sub

        Public Sub SetBlendingMode(ByVal eMode As CONST_TV_BLENDINGMODE)
            mSettings("Blending") = eMode
        End Sub

        Public Sub SetAlphaTest(ByVal bEnable As Boolean, Optional ByVal iRef As Integer = 0, Optional ByVal bDepthWrite As Boolean = True)
            mSettings("AlphaTest") = bEnable
        End Sub

        Public Sub SetCullMode(ByVal eMode As CONST_TV_CULLING)
            mSettings("Cull") = eMode
        End Sub

        Public Sub SetCollisionEnable(ByVal bEnable As Boolean)
            mSettings("Collision") = bEnable
        End Sub

        Public Sub SetGroupEnable(ByVal iGroup As Integer, ByVal bEnable As Boolean)
            mSettings("Group" & iGroup) = bEnable
        End Sub

        Public Sub SetMeshFormat(ByVal iFormat As Integer)
            mSettings("Format") = iFormat
        End Sub

        Public Sub SetTextureModEnable(ByVal bEnable As Boolean)
            mSettings("TextureMod") = bEnable
        End Sub

        Public Sub SetTextureModTranslationScale(ByVal fU As Single, ByVal fV As Single, ByVal fScaleU As Single, ByVal fScaleV As Single)
            mSettings("TextureModTS") = New TV_4DVECTOR(fU, fV, fScaleU, fScaleV)
        End Sub

        Public Sub ShowBoundingBox(ByVal bShow As Boolean)
            mSettings("ShowBox") = bShow
        End Sub

        Friend Sub SetBounds(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mVerts.Clear()
            mMin = New TV_3DVECTOR(-x, -y, -z) : mMax = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Sub CreateBox(ByVal fWidth As Single, ByVal fHeight As Single, ByVal fDepth As Single)
            SetBounds(fWidth / 2, fHeight / 2, fDepth / 2)
        End Sub

        Public Sub CreateSphere(ByVal fRadius As Single, Optional ByVal iSlices As Integer = 10, Optional ByVal iStacks As Integer = 10)
            SetBounds(fRadius, fRadius, fRadius)
        End Sub

        Public Sub CreateCylinder(ByVal fRadius As Single, ByVal fHeight As Single, Optional ByVal iSlices As Integer = 10, Optional ByVal bCap As Boolean = True)
            SetBounds(fRadius, fHeight / 2, fRadius)
        End Sub

        Public Sub CreateCone(ByVal fRadius As Single, ByVal fHeight As Single, Optional ByVal iSlices As Integer = 10, Optional ByVal bCap As Boolean = True)
            SetBounds(fRadius, fHeight / 2, fRadius)
        End Sub

        Public Sub CreateTeapot()
            SetBounds(1, 1, 1)
        End Sub

        ' Model files are not parsed: the mesh takes a unit box as its shape.
        Public Function LoadXFile(ByVal sFile As String) As Boolean
            SetBounds(0.5F, 0.5F, 0.5F)
            Return IO.File.Exists(sFile)
        End Function

        Public Function LoadTVM(ByVal sFile As String) As Boolean
            Return LoadXFile(sFile)
        End Function

        Public Sub AddVertex(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal nx As Single, ByVal ny As Single, ByVal nz As Single, ByVal tu As Single, ByVal tv As Single, Optional ByVal tu2 As Single = 0, Optional ByVal tv2 As Single = 0, Optional ByVal iColor As Integer = -1)
            mVerts.Add(New Vtx With {.P = {x, y, z, nx, ny, nz, tu, tv, tu2, tv2}, .C = iColor})
            If mVerts.Count = 1 Then mMin = New TV_3DVECTOR(x, y, z) : mMax = mMin
            mMin = M3.Vec(Math.Min(mMin.x, x), Math.Min(mMin.y, y), Math.Min(mMin.z, z))
            mMax = M3.Vec(Math.Max(mMax.x, x), Math.Max(mMax.y, y), Math.Max(mMax.z, z))
        End Sub

        ' A textured quad on the XZ plane at the given altitude, as two triangles.
        Public Sub AddFloorGrid(ByVal iTexture As Integer, ByVal x1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal z2 As Single, Optional ByVal iCellsX As Integer = 1, Optional ByVal iCellsZ As Integer = 1, Optional ByVal fAltitude As Single = 0, Optional ByVal fTileU As Single = 1, Optional ByVal fTileV As Single = 1)
            mStrip = False
            For Each c In {0, 2, 1, 1, 2, 3}
                Dim cx As Integer = c Mod 2, cz As Integer = c \ 2
                AddVertex(If(cx = 0, x1, x2), fAltitude, If(cz = 0, z1, z2), 0, 1, 0, cx * fTileU, (1 - cz) * fTileV)
            Next
            SetTexture(iTexture)
        End Sub

        Public Sub GetVertex(ByVal i As Integer, ByRef x As Single, ByRef y As Single, ByRef z As Single, ByRef nx As Single, ByRef ny As Single, ByRef nz As Single, ByRef tu As Single, ByRef tv As Single, ByRef tu2 As Single, ByRef tv2 As Single, ByRef iColor As Integer)
            Dim p = mVerts(i).P
            x = p(0) : y = p(1) : z = p(2) : nx = p(3) : ny = p(4) : nz = p(5) : tu = p(6) : tv = p(7) : tu2 = p(8) : tv2 = p(9) : iColor = mVerts(i).C
        End Sub

        Public Sub SetVertex(ByVal i As Integer, ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal nx As Single, ByVal ny As Single, ByVal nz As Single, ByVal tu As Single, ByVal tv As Single, ByVal tu2 As Single, ByVal tv2 As Single, ByVal iColor As Integer)
            mVerts(i).P = {x, y, z, nx, ny, nz, tu, tv, tu2, tv2} : mVerts(i).C = iColor
        End Sub

        Private Function Pt(ByVal i As Integer) As TV_3DVECTOR
            Return New TV_3DVECTOR(mVerts(i).P(0), mVerts(i).P(1), mVerts(i).P(2))
        End Function

        ' Vertex normals as the normalised sum of the face normals of the triangles using each vertex.
        Public Sub ComputeNormals()
            Dim n(mVerts.Count - 1) As TV_3DVECTOR
            Dim count As Integer = If(mStrip, mVerts.Count - 2, mVerts.Count \ 3)
            For t As Integer = 0 To count - 1
                Dim a As Integer = If(mStrip, t, t * 3), b As Integer = a + 1, c As Integer = a + 2
                If mStrip AndAlso t Mod 2 = 1 Then b = a + 2 : c = a + 1
                Dim f = M3.Cross(Pt(b) - Pt(a), Pt(c) - Pt(a))
                n(a) += f : n(b) += f : n(c) += f
            Next
            For i As Integer = 0 To mVerts.Count - 1
                Dim v = M3.Norm(n(i))
                mVerts(i).P(3) = v.x : mVerts(i).P(4) = v.y : mVerts(i).P(5) = v.z
            Next
        End Sub

        Public Sub ComputeNormalsEx(Optional ByVal bSmooth As Boolean = True)
            ComputeNormals()
        End Sub

        Public Sub InvertNormals()
            For Each v In mVerts
                v.P(3) = -v.P(3) : v.P(4) = -v.P(4) : v.P(5) = -v.P(5)
            Next
        End Sub

        ' Applies the matrix to the vertices (or to the shape's box when it has none).
        Public Sub TransformByMatrix(ByVal m As TV_3DMATRIX)
            If mVerts.Count = 0 Then
                Dim a = M3.Xf(mMin, m), b = M3.Xf(mMax, m)
                mMin = M3.Vec(Math.Min(a.x, b.x), Math.Min(a.y, b.y), Math.Min(a.z, b.z))
                mMax = M3.Vec(Math.Max(a.x, b.x), Math.Max(a.y, b.y), Math.Max(a.z, b.z))
                Return
            End If
            Dim r = M3.RotOnly(m), verts = mVerts.ToArray()
            mVerts.Clear()
            For Each v In verts
                Dim p = M3.Xf(M3.Vec(v.P(0), v.P(1), v.P(2)), m), n = M3.Xf(M3.Vec(v.P(3), v.P(4), v.P(5)), r)
                AddVertex(p.x, p.y, p.z, n.x, n.y, n.z, v.P(6), v.P(7), v.P(8), v.P(9), v.C)
            Next
        End Sub

        Public Function Collision(ByVal vStart As TV_3DVECTOR, ByVal vEnd As TV_3DVECTOR, Optional ByVal eTest As CONST_TV_TESTTYPE = CONST_TV_TESTTYPE.TV_TESTTYPE_DEFAULT) As Boolean
            Return AdvancedCollision(vStart, vEnd, New TV_COLLISIONRESULT, eTest)
        End Function

        ' Segment test against the mesh's bounding box in object space (slab method).
        Public Function AdvancedCollision(ByVal vStart As TV_3DVECTOR, ByVal vEnd As TV_3DVECTOR, ByRef result As TV_COLLISIONRESULT, Optional ByVal eTest As CONST_TV_TESTTYPE = CONST_TV_TESTTYPE.TV_TESTTYPE_DEFAULT) As Boolean
            result = New TV_COLLISIONRESULT
            If Not mEnabled Then Return False
            Dim w = M3.Inv(World(), 0), s = M3.Xf(vStart, w), e = M3.Xf(vEnd, w)
            Dim t0 As Double = 0, t1 As Double = 1
            Dim ps = {s.x, s.y, s.z}, pd = {e.x - s.x, e.y - s.y, e.z - s.z}, lo = {mMin.x, mMin.y, mMin.z}, hi = {mMax.x, mMax.y, mMax.z}
            For k As Integer = 0 To 2
                If pd(k) = 0 Then
                    If ps(k) < lo(k) OrElse ps(k) > hi(k) Then Return False
                Else
                    Dim a As Double = (lo(k) - ps(k)) / pd(k), b As Double = (hi(k) - ps(k)) / pd(k)
                    t0 = Math.Max(t0, Math.Min(a, b)) : t1 = Math.Min(t1, Math.Max(a, b))
                    If t0 > t1 Then Return False
                End If
            Next
            result.bHasCollided = True
            Return True
        End Function
    End Class

    Public Class TVMiniMesh
        Private mEnabled() As Boolean, mPos() As TV_3DVECTOR, mScale() As TV_3DVECTOR, mColor() As Integer, mMatrix() As TV_3DMATRIX
        Private mVisible As Boolean = True, mTexture As Integer, mSize As TV_2DVECTOR
        Private ReadOnly mSettings As New Dictionary(Of String, Object)

        Friend Sub New(ByVal iCount As Integer)
            Grow(Math.Max(1, iCount))
        End Sub

        Private Sub Grow(ByVal n As Integer)
            If mEnabled IsNot Nothing AndAlso n <= mEnabled.Length Then Return
            ReDim Preserve mEnabled(n - 1), mPos(n - 1), mScale(n - 1), mColor(n - 1), mMatrix(n - 1)
        End Sub

        Public Sub CreateBillboard(ByVal fWidth As Single, ByVal fHeight As Single, Optional ByVal bCentered As Boolean = True)
            mSize = New TV_2DVECTOR(fWidth, fHeight)
        End Sub

        Public Sub Enable(ByVal bEnable As Boolean)
            mVisible = bEnable
        End Sub

        Public Sub EnableMiniMesh(ByVal i As Integer, ByVal bEnable As Boolean)
            Grow(i + 1) : mEnabled(i) = bEnable
        End Sub

        Public Function IsMiniMeshEnabled(ByVal i As Integer) As Boolean
            Return i >= 0 AndAlso i < mEnabled.Length AndAlso mEnabled(i)
        End Function

        Public Sub SetPosition(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal i As Integer)
            Grow(i + 1) : mPos(i) = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Sub SetScale(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal i As Integer)
            Grow(i + 1) : mScale(i) = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Sub SetColor(ByVal iColor As Integer, ByVal i As Integer)
            Grow(i + 1) : mColor(i) = iColor
        End Sub

        Public Sub SetMatrix(ByVal m As TV_3DMATRIX, ByVal i As Integer)
            Grow(i + 1) : mMatrix(i) = m
        End Sub

        Public Sub SetTexture(ByVal iTexture As Integer)
            mTexture = iTexture
        End Sub

        Public Sub SetAlphaSort(ByVal bEnable As Boolean)
            mSettings("AlphaSort") = bEnable
        End Sub

        Public Sub SetAlphaTest(ByVal bEnable As Boolean, Optional ByVal iRef As Integer = 0, Optional ByVal bDepthWrite As Boolean = True)
            mSettings("AlphaTest") = bEnable
        End Sub

        Public Sub SetBlendingMode(ByVal eMode As CONST_TV_BLENDINGMODE)
            mSettings("Blending") = eMode
        End Sub

        Public Sub SetClamping(ByVal bEnable As Boolean)
            mSettings("Clamping") = bEnable
        End Sub

        Public Sub SetColorMode(ByVal bEnable As Boolean)
            mSettings("ColorMode") = bEnable
        End Sub

        Public Sub SetRotationMode(ByVal eMode As CONST_TV_BILLBOARDTYPE)
            mSettings("Rotation") = eMode
        End Sub

        Public Sub Render()
        End Sub

        Public Sub Destroy()
            mVisible = False
            ReDim mEnabled(0), mPos(0), mScale(0), mColor(0), mMatrix(0)
        End Sub
    End Class

End Namespace
