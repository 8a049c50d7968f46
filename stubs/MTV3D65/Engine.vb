' Stand-in for the TrueVision3D 6.5 library (MTV3D65): engine, viewports, camera, scene and factories, written from the program's calls.
' Nothing is drawn; objects keep what is set on them and camera maths is computed.
Namespace MTV3D65

    Friend Module Scene3D
        Friend Window As IntPtr
        Friend Viewport As TVViewport
        Private mCamera As TVCamera

        Friend Property ActiveCamera As TVCamera
            Get
                If mCamera Is Nothing Then mCamera = New TVCamera
                Return mCamera
            End Get
            Set(ByVal value As TVCamera)
                mCamera = value
            End Set
        End Property

        Friend Function WindowSize() As Size
            Dim c As Control = If(Window = IntPtr.Zero, Nothing, Control.FromHandle(Window))
            If c Is Nothing Then c = Form.ActiveForm
            Return If(c Is Nothing, Screen.PrimaryScreen.Bounds.Size, c.ClientSize)
        End Function

        Friend Function ViewWidth() As Integer
            Return If(Viewport Is Nothing, WindowSize().Width, Viewport.GetWidth())
        End Function

        Friend Function ViewHeight() As Integer
            Return If(Viewport Is Nothing, WindowSize().Height, Viewport.GetHeight())
        End Function
    End Module

    Public Class TVEngine
        Private mLicenseFile As String, mSearchDir As String, mDebugFile As String
        Private mVSync, mFPS, mInitialized As Boolean

        Public Sub SetLicenseFile(ByVal sFile As String)
            mLicenseFile = sFile
        End Sub

        Public Function Init3DWindowed(ByVal hWnd As IntPtr, Optional ByVal bVSync As Boolean = False) As Boolean
            Scene3D.Window = hWnd
            mVSync = bVSync
            mInitialized = True
            Return True
        End Function

        Public Function IsInitialized() As Boolean
            Return mInitialized
        End Function

        Public Sub ReleaseAll()
            mInitialized = False
        End Sub

        Public Sub SetAngleSystem(ByVal eAngle As CONST_TV_ANGLE)
            M3.Degrees = (eAngle = CONST_TV_ANGLE.TV_ANGLE_DEGREE)
        End Sub

        Public Sub SetInternalShaderVersion(ByVal eModel As CONST_TV_SHADERMODEL)
        End Sub

        Public Function GetViewport() As TVViewport
            If Scene3D.Viewport Is Nothing Then Scene3D.Viewport = New TVViewport(Scene3D.Window)
            Return Scene3D.Viewport
        End Function

        Public Sub SetViewport(ByVal vp As TVViewport)
            Scene3D.Viewport = vp
        End Sub

        Public Function CreateViewport(ByVal hWnd As IntPtr, Optional ByVal sName As String = "") As TVViewport
            Return New TVViewport(hWnd)
        End Function

        Public Sub SetCamera(ByVal cam As TVCamera)
            Scene3D.ActiveCamera = cam
        End Sub

        Public Sub Clear(Optional ByVal bZBufferOnly As Boolean = False)
        End Sub

        Public Sub RenderToScreen()
        End Sub

        ' Nothing is rendered, so the screenshot is a black image of the viewport's size.
        Public Sub Screenshot(ByVal sFile As String, Optional ByVal eFormat As CONST_TV_IMAGEFORMAT = CONST_TV_IMAGEFORMAT.TV_IMAGE_BMP)
            Textures.SaveImage(New TexData With {.W = Math.Max(1, Scene3D.ViewWidth()), .H = Math.Max(1, Scene3D.ViewHeight())}, sFile, eFormat)
        End Sub

        Public Sub GetVideoMode(ByRef iWidth As Integer, ByRef iHeight As Integer, ByRef iDepth As Integer)
            Dim s = Scene3D.WindowSize()
            iWidth = s.Width : iHeight = s.Height : iDepth = Screen.PrimaryScreen.BitsPerPixel
        End Sub

        Public Sub SwitchFullscreen(ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iDepth As Integer)
        End Sub

        Public Sub SetWatermarkParameters(ByVal ePlace As CONST_TV_WATERMARKPLACE, ByVal fAlpha As Single)
        End Sub

        Public Sub SetVSync(ByVal bEnable As Boolean)
            mVSync = bEnable
        End Sub

        Public Sub SetSearchDirectory(ByVal sDir As String)
            mSearchDir = sDir
        End Sub

        Public Sub SetFPUPrecision(ByVal bEnable As Boolean)
        End Sub

        Public Sub SetDebugMode(ByVal bEnable As Boolean, Optional ByVal bLog As Boolean = False)
        End Sub

        Public Sub SetDebugFile(ByVal sFile As String)
            mDebugFile = sFile
        End Sub

        Public Sub DisplayFPS(ByVal bEnable As Boolean)
            mFPS = bEnable
        End Sub

        Public Sub AllowMultithreading(ByVal bEnable As Boolean)
        End Sub
    End Class

    Public Class TVViewport
        Private ReadOnly mWindow As IntPtr
        Private mArea As Rectangle
        Private mAutoResize As Boolean

        Friend Sub New(ByVal hWnd As IntPtr)
            mWindow = hWnd
        End Sub

        Public Sub SetAutoResize(ByVal bEnable As Boolean)
            mAutoResize = bEnable
        End Sub

        Public Sub SetTargetArea(ByVal x As Integer, ByVal y As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer)
            mArea = New Rectangle(x, y, iWidth, iHeight)
        End Sub

        Private Function Area() As Size
            If mArea.Width > 0 AndAlso Not mAutoResize Then Return mArea.Size
            Dim c As Control = If(mWindow = IntPtr.Zero, Nothing, Control.FromHandle(mWindow))
            Return If(c Is Nothing, If(mArea.Width > 0, mArea.Size, Scene3D.WindowSize()), c.ClientSize)
        End Function

        Public Function GetWidth() As Integer
            Return Area().Width
        End Function

        Public Function GetHeight() As Integer
            Return Area().Height
        End Function
    End Class

    Public Class TVCamera
        Private mPos As TV_3DVECTOR
        Private mRot As TV_3DMATRIX = M3.Ident()
        Private mFov As Single = 60, mNear As Single = 1, mFar As Single = 1000, mAspect As Single
        Private mFovDegrees As Boolean = M3.Degrees
        Private mCustom As Boolean, mProj As TV_3DMATRIX

        ' A camera made with New is the scene's main camera, the one the engine renders and projects with.
        Public Sub New()
            Scene3D.ActiveCamera = Me
        End Sub

        Public Sub SetPosition(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            mPos = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Function GetPosition() As TV_3DVECTOR
            Return mPos
        End Function

        Public Sub SetRotationMatrix(ByVal m As TV_3DMATRIX)
            mRot = M3.RotOnly(m)
        End Sub

        Public Function GetRotationMatrix() As TV_3DMATRIX
            Return mRot
        End Function

        ' Camera-to-world matrix: orientation rows plus the position.
        Public Function GetMatrix() As TV_3DMATRIX
            Dim m = mRot
            m.m41 = mPos.x : m.m42 = mPos.y : m.m43 = mPos.z
            Return m
        End Function

        Friend Function ViewMatrix() As TV_3DMATRIX
            Return M3.Inv(GetMatrix(), 0)
        End Function

        Public Function GetDirection() As TV_3DVECTOR
            Return New TV_3DVECTOR(mRot.m31, mRot.m32, mRot.m33)
        End Function

        Public Sub GetBasisVectors(ByRef vLook As TV_3DVECTOR, ByRef vUp As TV_3DVECTOR, ByRef vRight As TV_3DVECTOR)
            vLook = GetDirection()
            vUp = New TV_3DVECTOR(mRot.m21, mRot.m22, mRot.m23)
            vRight = New TV_3DVECTOR(mRot.m11, mRot.m12, mRot.m13)
        End Sub

        Public Sub SetViewFrustum(ByVal fFov As Single, ByVal fFarPlane As Single, Optional ByVal fNearPlane As Single = 1)
            mFov = fFov : mFar = fFarPlane : mNear = fNearPlane : mFovDegrees = M3.Degrees : mCustom = False
        End Sub

        Public Sub SetCustomAspectRatio(ByVal fAspect As Single)
            mAspect = fAspect
        End Sub

        Public Sub SetCustomProjection(ByVal m As TV_3DMATRIX)
            mProj = m : mCustom = True
        End Sub

        ' Left-handed perspective projection from the view frustum, unless a custom one was set.
        Public Function GetProjectionMatrix() As TV_3DMATRIX
            If mCustom Then Return mProj
            Dim aspect As Single = mAspect
            If aspect <= 0 Then aspect = CSng(Scene3D.ViewWidth() / Math.Max(1, Scene3D.ViewHeight()))
            Dim ys As Single = CSng(1 / Math.Tan(If(mFovDegrees, mFov * Math.PI / 180, mFov) / 2))
            Dim m As New TV_3DMATRIX
            m.m11 = ys / aspect : m.m22 = ys : m.m33 = mFar / (mFar - mNear) : m.m34 = 1 : m.m43 = -mNear * mFar / (mFar - mNear)
            Return m
        End Function

        Public Function IsPointVisible(ByVal v As TV_3DVECTOR) As Boolean
            Return IsSphereVisible(v, 0)
        End Function

        ' Tests the sphere against the six clip planes of view * projection.
        Public Function IsSphereVisible(ByVal vCenter As TV_3DVECTOR, ByVal fRadius As Single) As Boolean
            Dim m = M3.ToArr(M3.Mul(ViewMatrix(), GetProjectionMatrix()))
            For i As Integer = 0 To 5
                Dim k As Integer = i \ 2, s As Integer = If(i Mod 2 = 0, 1, -1)
                Dim a(3) As Single
                For r As Integer = 0 To 3
                    a(r) = If(k = 2 AndAlso s = 1, 0, m(r * 4 + 3)) + s * m(r * 4 + k)
                Next
                Dim l As Double = Math.Sqrt(a(0) * a(0) + a(1) * a(1) + a(2) * a(2))
                If l > 0 AndAlso (a(0) * vCenter.x + a(1) * vCenter.y + a(2) * vCenter.z + a(3)) / l < -fRadius Then Return False
            Next
            Return True
        End Function
    End Class

    Public Class TVCameraFactory
    End Class

    Public Class TVScene
        Private mAnisotropy As Integer, mFilter As CONST_TV_TEXTUREFILTER
        ' The meshes and mini-meshes the scene made, until its destroy-all calls.
        Private ReadOnly mMeshes As New List(Of TVMesh), mMiniMeshes As New List(Of TVMiniMesh)

        Public Function CreateMeshBuilder(Optional ByVal sName As String = "") As TVMesh
            mMeshes.Add(New TVMesh With {.Name = sName})
            Return mMeshes(mMeshes.Count - 1)
        End Function

        ' A camera-facing quad of the given size at the given place.
        Public Function CreateBillboard(ByVal iTexture As Integer, ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal fWidth As Single, ByVal fHeight As Single) As TVMesh
            Dim m As New TVMesh
            m.SetBounds(fWidth / 2, fHeight / 2, 0)
            m.SetPosition(x, y, z)
            m.SetTexture(iTexture)
            mMeshes.Add(m)
            Return m
        End Function

        Public Function CreateMiniMesh(ByVal iCount As Integer, Optional ByVal sName As String = "") As TVMiniMesh
            mMiniMeshes.Add(New TVMiniMesh(iCount))
            Return mMiniMeshes(mMiniMeshes.Count - 1)
        End Function

        Public Sub DestroyAllMeshes()
            mMeshes.ForEach(Sub(m) m.Destroy())
            mMeshes.Clear()
        End Sub

        Public Sub DestroyAllMinimeshes()
            mMiniMeshes.ForEach(Sub(m) m.Destroy())
            mMiniMeshes.Clear()
        End Sub

        ' The scene makes no actors, landscapes or particle systems: nothing to destroy.
        Public Sub DestroyAllActors()
        End Sub

        Public Sub DestroyAllLandscapes()
        End Sub

        Public Sub DestroyAllParticleSystems()
        End Sub

        Public Function CreateRenderSurface(ByVal iWidth As Integer, ByVal iHeight As Integer, Optional ByVal bUseMainBufferFormat As Boolean = False, Optional ByVal eFormat As CONST_TV_RENDERSURFACEFORMAT = 0) As TVRenderSurface
            Return New TVRenderSurface(iWidth, iHeight)
        End Function

        Public Function CreateRenderSurfaceEx(ByVal iWidth As Integer, ByVal iHeight As Integer, Optional ByVal eFormat As CONST_TV_RENDERSURFACEFORMAT = 0, Optional ByVal bDepth As Boolean = True, Optional ByVal bMainBufferSize As Boolean = False, Optional ByVal fScale As Single = 1) As TVRenderSurface
            Return New TVRenderSurface(iWidth, iHeight, fScale)
        End Function

        Public Function CreateShader(Optional ByVal sName As String = "") As TVShader
            Return New TVShader
        End Function

        Public Sub RenderAll(Optional ByVal bRenderTransparent As Boolean = True, Optional ByVal bCulling As Boolean = True)
        End Sub

        Public Sub ResetRenderStates()
        End Sub

        Public Sub SetMaxAnisotropy(ByVal iLevel As Integer)
            mAnisotropy = iLevel
        End Sub

        Public Sub SetTextureFilter(ByVal eFilter As CONST_TV_TEXTUREFILTER)
            mFilter = eFilter
        End Sub
    End Class

    ' Reports what a usual graphics card of the engine's time reports: shader model 3.0, bump mapping,
    ' stencil and reflection support, 4x antialiasing. Names are left empty (no real adapter).
    Public Class TVDeviceInfo
        Public Function GetAdapterName() As String
            Return ""
        End Function

        Public Function GetDriverName() As String
            Return ""
        End Function

        Public Function GetMaxVertexShaderVersion() As Single
            Return 3
        End Function

        Public Function GetMaxPixelShaderVersion() As Single
            Return 3
        End Function

        Public Function IsVertexShaderSupported() As Boolean
            Return True
        End Function

        Public Function IsPixelShaderSupported() As Boolean
            Return True
        End Function

        Public Function IsAntialiasingSupported(ByVal eType As CONST_TV_MULTISAMPLE_TYPE) As Boolean
            Return eType <= 4
        End Function

        Public Function IsBumpmappingSupported() As Boolean
            Return True
        End Function

        Public Function IsDoubleSidedStencilSupported() As Boolean
            Return True
        End Function

        Public Function IsReflectionSupported() As Boolean
            Return True
        End Function

        Public Function IsStencilShadowsSupported() As Boolean
            Return True
        End Function

        ' Textures are kept in main memory; the limit is the largest bitmap side GDI+ handles.
        Public Sub GetMaxTextureSize(ByRef iWidth As Integer, ByRef iHeight As Integer)
            iWidth = Textures.MaxSide : iHeight = Textures.MaxSide
        End Sub

        Public Function GetCurrentDisplayMode() As TV_MODEFORMAT
            Dim s = Screen.PrimaryScreen
            Return New TV_MODEFORMAT With {.Width = s.Bounds.Width, .Height = s.Bounds.Height, .Format = s.BitsPerPixel}
        End Function
    End Class

    Public Class TVInternalObjects
        ' There is no device texture behind a texture id.
        Public Function GetTexture(ByVal iTexture As Integer) As IntPtr
            Return IntPtr.Zero
        End Function
    End Class

    Public Class TVLandscape
    End Class

    Public Class TVAtmosphere
    End Class

    Public Class TVLightEngine
        Private ReadOnly mLights As New List(Of Boolean)
        Private mAmbient As TV_COLOR, mSpecular As Boolean

        Public Function CreatePointLight(ByVal vPosition As TV_3DVECTOR, ByVal fR As Single, ByVal fG As Single, ByVal fB As Single, ByVal fRange As Single, Optional ByVal sName As String = "", Optional ByVal fSpecular As Single = 0) As Integer
            mLights.Add(True)
            Return mLights.Count - 1
        End Function

        Public Sub EnableLight(ByVal iLight As Integer, ByVal bEnable As Boolean)
            If iLight >= 0 AndAlso iLight < mLights.Count Then mLights(iLight) = bEnable
        End Sub

        Public Function GetActiveCount() As Integer
            Return mLights.FindAll(Function(b) b).Count
        End Function

        Public Sub DeleteAllLights()
            mLights.Clear()
        End Sub

        Public Sub SetGlobalAmbient(ByVal fR As Single, ByVal fG As Single, ByVal fB As Single)
            mAmbient = New TV_COLOR(fR, fG, fB, 1)
        End Sub

        Public Sub SetSpecularLighting(ByVal bEnable As Boolean)
            mSpecular = bEnable
        End Sub
    End Class

    Public Class TVMaterialFactory
        Private Class Material
            Public Ambient, Diffuse, Emissive, Specular As TV_COLOR
            Public Opacity As Single = 1, Power As Single
        End Class
        Private Shared ReadOnly mMaterials As New List(Of Material)

        Public Function CreateMaterial(Optional ByVal sName As String = "") As Integer
            mMaterials.Add(New Material)
            Return mMaterials.Count
        End Function

        Public Sub DeleteAllMaterials()
            mMaterials.Clear()
        End Sub

        Private Function Mat(ByVal i As Integer) As Material
            Return If(i > 0 AndAlso i <= mMaterials.Count, mMaterials(i - 1), New Material)
        End Function

        Public Function GetAmbient(ByVal iMaterial As Integer) As TV_COLOR
            Return Mat(iMaterial).Ambient
        End Function

        Public Function GetDiffuse(ByVal iMaterial As Integer) As TV_COLOR
            Return Mat(iMaterial).Diffuse
        End Function

        Public Function GetEmissive(ByVal iMaterial As Integer) As TV_COLOR
            Return Mat(iMaterial).Emissive
        End Function

        Public Function GetSpecular(ByVal iMaterial As Integer) As TV_COLOR
            Return Mat(iMaterial).Specular
        End Function

        Public Function GetOpacity(ByVal iMaterial As Integer) As Single
            Return Mat(iMaterial).Opacity
        End Function

        Public Function GetPower(ByVal iMaterial As Integer) As Single
            Return Mat(iMaterial).Power
        End Function

        Public Sub SetAmbient(ByVal iMaterial As Integer, ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single)
            Mat(iMaterial).Ambient = New TV_COLOR(r, g, b, a)
        End Sub

        Public Sub SetDiffuse(ByVal iMaterial As Integer, ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single)
            Mat(iMaterial).Diffuse = New TV_COLOR(r, g, b, a)
        End Sub

        Public Sub SetEmissive(ByVal iMaterial As Integer, ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single)
            Mat(iMaterial).Emissive = New TV_COLOR(r, g, b, a)
        End Sub

        Public Sub SetSpecular(ByVal iMaterial As Integer, ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single)
            Mat(iMaterial).Specular = New TV_COLOR(r, g, b, a)
        End Sub

        Public Sub SetOpacity(ByVal iMaterial As Integer, ByVal fOpacity As Single)
            Mat(iMaterial).Opacity = fOpacity
        End Sub

        Public Sub SetPower(ByVal iMaterial As Integer, ByVal fPower As Single)
            Mat(iMaterial).Power = fPower
        End Sub
    End Class

    ' Effects cannot be compiled without a device; the source is kept and parameters are remembered.
    Public Class TVShader
        Private mSource As String, mError As String = ""
        Private ReadOnly mParams As New Dictionary(Of String, Object)

        Public Function CreateFromEffectFile(ByVal sFile As String) As Boolean
            If Not IO.File.Exists(sFile) Then mError = sFile : Return False
            mSource = IO.File.ReadAllText(sFile)
            Return True
        End Function

        Public Function CreateFromEffectString(ByVal sEffect As String) As Boolean
            mSource = sEffect
            Return Not String.IsNullOrEmpty(sEffect)
        End Function

        Public Function GetLastError() As String
            Return mError
        End Function

        Public Sub SetEffectParamVector2(ByVal sName As String, ByVal v As TV_2DVECTOR)
            mParams(sName) = v
        End Sub

        Public Sub SetEffectParamTexture(ByVal sName As String, ByVal iTexture As Integer)
            mParams(sName) = iTexture
        End Sub

        Public Sub SetPassEnable(ByVal iPass As Integer, ByVal bEnable As Boolean)
            mParams("pass:" & iPass) = bEnable
        End Sub
    End Class

    ' Package archives are only collected: no file is written.
    Public Class TVPackage
        Private ReadOnly mFiles As New Dictionary(Of Integer, List(Of String))
        Private mPassword As String

        Public Function CreatePackage(ByVal sFile As String) As Integer
            Dim id As Integer = mFiles.Count + 1
            mFiles(id) = New List(Of String)
            Return id
        End Function

        Public Sub SetArchivePassword(ByVal sPassword As String)
            mPassword = sPassword
        End Sub

        Public Sub AddFile(ByVal sSource As String, ByVal sName As String, ByVal iPackage As Integer)
            If mFiles.ContainsKey(iPackage) Then mFiles(iPackage).Add(sName)
        End Sub

        Public Sub ClosePackage(ByVal iPackage As Integer)
            mFiles.Remove(iPackage)
        End Sub
    End Class

    Public Class TVGraphicEffect
        Private mSurface As TVRenderSurface

        Public Sub InitGlowEffect(ByVal surface As TVRenderSurface)
            mSurface = surface
        End Sub

        Public Sub UpdateGlow()
        End Sub

        Public Sub DrawGlow()
        End Sub
    End Class

End Namespace
