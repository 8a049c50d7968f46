' The texture-font loader under the name its callers use, and the readable names it reaches the engine, log and folders by.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Font id from a font name (loaded once from its XML and PNG, then reused): TextureFont.LoadCustomFont.
Public Class IMOCCHBEJEBPELPBCHNGOOOALJGDCFGFKPLM
    Public Shared Function AFPAJLJGMPPLGGPABDOPLIPDADFDPIMBMKKE(ByVal fontName As String) As Integer
        Return TextureFont.LoadCustomFont(fontName)
    End Function
End Class

Partial Public Class Modules
    Public Shared ReadOnly Core As New CoreLog

    Public Shared ReadOnly Property Text2D As MTV3D65.TVScreen2DText
        Get
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN
        End Get
    End Property

    Public Shared ReadOnly Property TextureFactory As MTV3D65.TVTextureFactory
        Get
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
        End Get
    End Property

    Public Class CoreLog
        Public Sub LogError(ByVal text As String, ByVal ex As Exception)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(text, ex)
        End Sub
    End Class
End Class

Partial Public Class Paths
    ' Custom fonts (name.xml and name.png) lie with the interface skin.
    Public Shared Function GetFontPath() As String
        Return Util.GetUIPath()
    End Function
End Class
End Namespace
