' A subclass of the shared base type whose hook passes the body's ID to one call on a shared
' object. The other two overrides and the value method do nothing.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class BHGJJIPAJPKNOMIECEEGHOLAPCNDIADDACPO
    Inherits KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM 'Attractor:Regular

    Public Overrides Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI(ByRef body As Body)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JGBFEHAFPGBEAGPGLHBIJDJPCBGIALJEFLGG(body.ID)
    End Sub
    Public Overrides Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB()
    End Sub
    Public Overrides Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByRef body As Body)
    End Sub

    ''' <summary>
    ''' The value is taken by reference but never read or written. Unlike the class with the same
    ''' method, this one keeps no stored value.
    ''' </summary>
    Public Sub CGIPDOONLAMFEKOIOEAADPLNPBMHFFAMAGCJ(ByRef value As Double)

    End Sub
End Class
End Namespace
