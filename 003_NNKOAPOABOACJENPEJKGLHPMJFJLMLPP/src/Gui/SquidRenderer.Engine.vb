' The engine objects, folders and helpers the interface renderer reaches by readable names, joined to the program's
' own globals (texture factory, 2D text and drawing, engine), folder helpers, texture maths and custom fonts.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Namespace Gui
    Public Module GFX
        ' What the next textures are loaded for.
        Public ReadOnly TexturePool As New TextureUsage
        Public ReadOnly ResourceLoader As New ResourceTextures
        Public ReadOnly Property TexFactory As MTV3D65.TVTextureFactory
            Get
                Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
            End Get
        End Property
        Public ReadOnly Property TF As MTV3D65.TVScreen2DText
            Get
                Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN
            End Get
        End Property
        Public ReadOnly Property RFX As MTV3D65.TVScreen2DImmediate
            Get
                Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH
            End Get
        End Property
        Public ReadOnly Property MTV3D As MTV3D65.TVEngine
            Get
                Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP
            End Get
        End Property

        Public Class TextureUsage
            Public Usage As GfxTypes.TextureUsage
            Public Sub SetUsage(ByVal value As GfxTypes.TextureUsage)
                Usage = value
            End Sub
        End Class

        ' Textures under "Resources/": looked up among the loaded textures by that name, else loaded from the content folder.
        Public Class ResourceTextures
            Public Function GetTex(ByVal file As String) As Integer
                Dim id As Integer = N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(file)
                Return If(id > 0, id, TexFactory.LoadTexture(N.Util.GetContentPath() & file, file))
            End Function
        End Class
    End Module

    Public Class GfxTypes
        Public Enum TextureUsage
            Scene
            Gui
        End Enum
    End Class

    Public Module Paths
        Public Function GetDataPath() As String
            Return N.Util.GetContentPath()
        End Function
    End Module

    Public Module MathUtil
        Public Function IsPowerOfTwo(ByVal i As Integer) As Boolean
            Return N.TextureMath.IsPowerOfTwo(i)
        End Function
    End Module

    ' Fonts shipped with the interface skin (name.xml and name.png); -1 when there is none.
    Public Module PrivateFonts
        Public Function GetFontId(ByVal fontName As String) As Integer
            Return N.TextureFont.LoadCustomFont(fontName)
        End Function
    End Module
End Namespace
