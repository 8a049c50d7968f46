' Stand-in for the TrueVision3D 6.5 library (MTV3D65): value types and constants, written from the program's calls.
Namespace MTV3D65

    Public Structure TV_3DVECTOR
        Public x As Single, y As Single, z As Single
        Public Sub New(ByVal fX As Single, ByVal fY As Single, ByVal fZ As Single)
            x = fX : y = fY : z = fZ
        End Sub
        Public Shared Operator +(ByVal a As TV_3DVECTOR, ByVal b As TV_3DVECTOR) As TV_3DVECTOR
            Return New TV_3DVECTOR(a.x + b.x, a.y + b.y, a.z + b.z)
        End Operator
        Public Shared Operator -(ByVal a As TV_3DVECTOR, ByVal b As TV_3DVECTOR) As TV_3DVECTOR
            Return New TV_3DVECTOR(a.x - b.x, a.y - b.y, a.z - b.z)
        End Operator
        Public Shared Operator -(ByVal a As TV_3DVECTOR) As TV_3DVECTOR
            Return New TV_3DVECTOR(-a.x, -a.y, -a.z)
        End Operator
        Public Shared Operator *(ByVal a As TV_3DVECTOR, ByVal s As Single) As TV_3DVECTOR
            Return New TV_3DVECTOR(a.x * s, a.y * s, a.z * s)
        End Operator
        Public Shared Operator *(ByVal s As Single, ByVal a As TV_3DVECTOR) As TV_3DVECTOR
            Return New TV_3DVECTOR(a.x * s, a.y * s, a.z * s)
        End Operator
        Public Shared Operator /(ByVal a As TV_3DVECTOR, ByVal s As Single) As TV_3DVECTOR
            Return New TV_3DVECTOR(a.x / s, a.y / s, a.z / s)
        End Operator
    End Structure

    Public Structure TV_2DVECTOR
        Public x As Single, y As Single
        Public Sub New(ByVal fX As Single, ByVal fY As Single)
            x = fX : y = fY
        End Sub
    End Structure

    Public Structure TV_4DVECTOR
        Public x As Single, y As Single, z As Single, w As Single
        Public Sub New(ByVal fX As Single, ByVal fY As Single, ByVal fZ As Single, ByVal fW As Single)
            x = fX : y = fY : z = fZ : w = fW
        End Sub
        Public Shared Operator +(ByVal a As TV_4DVECTOR, ByVal b As TV_4DVECTOR) As TV_4DVECTOR
            Return New TV_4DVECTOR(a.x + b.x, a.y + b.y, a.z + b.z, a.w + b.w)
        End Operator
    End Structure

    Public Structure TV_3DQUATERNION
        Public x As Single, y As Single, z As Single, w As Single
    End Structure

    Public Structure TV_COLOR
        Public r As Single, g As Single, b As Single, a As Single
        Public Sub New(ByVal fR As Single, ByVal fG As Single, ByVal fB As Single, ByVal fA As Single)
            r = fR : g = fG : b = fB : a = fA
        End Sub
        ' Component-wise modulation.
        Public Shared Operator *(ByVal c1 As TV_COLOR, ByVal c2 As TV_COLOR) As TV_COLOR
            Return New TV_COLOR(c1.r * c2.r, c1.g * c2.g, c1.b * c2.b, c1.a * c2.a)
        End Operator
        Public Function GetIntColor() As Integer
            Return Textures.Pack(r * 255, g * 255, b * 255, a * 255)
        End Function
    End Structure

    Public Structure TV_3DMATRIX
        Public m11 As Single, m12 As Single, m13 As Single, m14 As Single
        Public m21 As Single, m22 As Single, m23 As Single, m24 As Single
        Public m31 As Single, m32 As Single, m33 As Single, m34 As Single
        Public m41 As Single, m42 As Single, m43 As Single, m44 As Single
    End Structure

    Public Structure TV_PLANE
        Public Normal As TV_3DVECTOR
        Public Dist As Single
    End Structure

    Public Structure TV_TEXTURE
        Public Name As String
        Public Width As Integer, Height As Integer
        Public RealWidth As Integer, RealHeight As Integer
        Public Size As Integer
    End Structure

    Public Structure TV_KEYDATA
        Public Key As Integer
        Public Pressed As Integer
        Public Released As Integer
    End Structure

    Public Structure TV_MODEFORMAT
        Public Width As Integer, Height As Integer, Format As Integer
    End Structure

    Public Structure TV_COLLISIONRESULT
        Public bHasCollided As Boolean
    End Structure

    Public Structure TV_EVENT_PHYSICSCOLLISION
        Public iBody1 As Integer, iBody2 As Integer
        Public fForce As Single, fNormalSpeed As Single
    End Structure

    Public Structure TV_TEXTUREFONT_CHAR
        Public iAsciiChar As Integer
        Public fX1 As Single, fY1 As Single, fX2 As Single, fY2 As Single
    End Structure

    Public Enum CONST_TV_ANGLE
        TV_ANGLE_RADIAN = 0
        TV_ANGLE_DEGREE = 1
    End Enum

    Public Enum CONST_TV_BLENDINGMODE
        TV_BLEND_NO = 0
        TV_BLEND_ALPHA = 1
        TV_BLEND_ADD = 2
        TV_BLEND_MULTIPLY = 5
    End Enum

    Public Enum CONST_TV_BLENDEX
        TV_BLENDEX_ZERO = 1
        TV_BLENDEX_ONE = 2
        TV_BLENDEX_SRCCOLOR = 3
        TV_BLENDEX_INVSRCCOLOR = 4
        TV_BLENDEX_SRCALPHA = 5
        TV_BLENDEX_INVSRCALPHA = 6
        TV_BLENDEX_DESTALPHA = 7
        TV_BLENDEX_INVDESTALPHA = 8
    End Enum

    Public Enum CONST_TV_BLEND_MODE
        TV_BLEND_MODE_DEFAULT = 0
    End Enum

    Public Enum CONST_TV_VOLUMETRIC_OBJECT
        TV_VOLUMETRIC_DEFAULT = 0
    End Enum

    Public Enum CONST_TV_LIGHTINGMODE
        TV_LIGHTING_NONE = 0
        TV_LIGHTING_NORMAL = 1
        TV_LIGHTING_MANAGED = 2
    End Enum

    Public Enum CONST_TV_IMAGEFORMAT
        TV_IMAGE_BMP = 0
        TV_IMAGE_JPG = 1
        TV_IMAGE_DDS = 2
        TV_IMAGE_PNG = 3
        TV_IMAGE_TGA = 4
    End Enum

    Public Enum CONST_TV_RENDERSURFACEFORMAT
        TV_TEXTUREFORMAT_DEFAULT = 0
        TV_TEXTUREFORMAT_A8R8G8B8 = 21
    End Enum

    Public Enum CONST_TV_PRIMITIVETYPE
        TV_TRIANGLELIST = 4
        TV_TRIANGLESTRIP = 5
    End Enum

    Public Enum CONST_TV_COLORKEY
        TV_COLORKEY_NO = 0
        TV_COLORKEY_USE_ALPHA_CHANNEL = 1
    End Enum

    Public Enum CONST_TV_BILLBOARDTYPE
        TV_BILLBOARD_NOROTATION = 0
        TV_BILLBOARD_FREEROTATION = 1
    End Enum

    Public Enum CONST_TV_CULLING
        TV_BACK_CULL = 1
        TV_FRONT_CULL = 2
        TV_DOUBLESIDED = 3
    End Enum

    Public Enum CONST_TV_TEXTUREFILTER
        TV_FILTER_NONE = 0
        TV_FILTER_POINT = 1
        TV_FILTER_BILINEAR = 2
        TV_FILTER_TRILINEAR = 3
    End Enum

    Public Enum CONST_TV_MULTISAMPLE_TYPE
        TV_MULTISAMPLE_NONE = 0
        TV_MULTISAMPLE_2_SAMPLES = 2
    End Enum

    Public Enum CONST_TV_WATERMARKPLACE
        TV_WATERMARKPLACE_TOPRIGHT = 1
    End Enum

    Public Enum CONST_TV_TEXTUREMODE
        TV_TEXTUREMODE_16BITS = 1
        TV_TEXTUREMODE_32BITS = 2
        TV_TEXTUREMODE_COMPRESSED = 3
    End Enum

    Public Enum CONST_TV_TESTTYPE
        TV_TESTTYPE_DEFAULT = 0
    End Enum

    Public Enum CONST_TV_SHADERMODEL
        TV_SHADERMODEL_BEST = 0
    End Enum

    Public Enum CONST_TV_PHYSICS_SOLVER
        TV_SOLVER_EXACT = 0
    End Enum

    Public Enum CONST_TV_PHYSICS_FRICTION
        TV_FRICTION_EXACT = 0
    End Enum

End Namespace
