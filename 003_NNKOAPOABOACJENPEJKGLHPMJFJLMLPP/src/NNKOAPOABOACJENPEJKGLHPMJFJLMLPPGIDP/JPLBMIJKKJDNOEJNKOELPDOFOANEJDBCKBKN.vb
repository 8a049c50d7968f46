' A subclass of the same base type that keeps one Double per instance. Its hook sends that Double,
' together with the body's ID, to a call on a shared object. The value starts at the constant 3
' and can be replaced through the setter. So each instance forwards whatever value it held at the
' time of the hook.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class JPLBMIJKKJDNOEJNKOELPDOFOANEJDBCKBKN
    Inherits KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM

    Public Sub New()
    End Sub

    Public Overrides Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI(ByRef body As Body)
        'attractors belonging to asteroids will be handled in asteroids logic.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.EKEIJGEKFBANELPOCIJLFJIBJCEANBBLBBCA(body.ID, FAABHLMIDFKMOFFEJOLCDOKMNKAFLBOGMLKB)
    End Sub
    Public Overrides Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB()
    End Sub
    Public Const GBFIGBJIPANNNHAAPPIDBHFNKKBDKNCFCHNH As Double = 3
    ''' <summary>
    ''' Each new instance starts at 3. A change made through the setter affects only hook calls made
    ''' after it.
    ''' </summary>
    Public FAABHLMIDFKMOFFEJOLCDOKMNKAFLBOGMLKB As Double = GBFIGBJIPANNNHAAPPIDBHFNKKBDKNCFCHNH
    Public Overrides Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByRef body As Body)
    End Sub
    ''' <summary>
    ''' The value is passed ByRef but is only read. The caller's variable is left as it was.
    ''' </summary>
    Public Sub CGIPDOONLAMFEKOIOEAADPLNPBMHFFAMAGCJ(ByRef value As Double)
        FAABHLMIDFKMOFFEJOLCDOKMNKAFLBOGMLKB = value
    End Sub
End Class
End Namespace
