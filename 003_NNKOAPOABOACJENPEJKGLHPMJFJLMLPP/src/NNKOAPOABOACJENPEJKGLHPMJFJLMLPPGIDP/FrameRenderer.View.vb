' Helpers of the per-frame renderer (FrameRenderer): body labels shown per body with their own fade, the all-labels switch, and
' the frame count kept between resets.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' A body whose label is shown (LMEGJL… = body index, -99 when closed) and the fade of that label.
Public Class EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL
    Public LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI As Integer
    Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
End Class

' List of bodies with a shown label: the stack of fading entries (WindowStack) under the names the renderer and the
' interface use.
Public Class PGCHKCPJAAGFCKNACDKABEJPOLMNOMJFKJBC
    Inherits WindowStack

    Public Sub PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(ByVal body As Integer)
        Open(body)
    End Sub
    Public Sub FEGEAMABADBCNKAADNMEMKGEKIHIHGEDHNKO(ByVal body As Integer)
        Close(body)
    End Sub
    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        UpdateWindows()
    End Sub
    Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        CloseAll()
    End Sub
    Public Function OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB() As EIHCJBOJFLNBALAEAKLMLBEFCKPIIKHLAABL()
        Return OpenWindows
    End Function
    ' A camera path starts from an empty list of labels it opened.
    Public Sub ResetPosition()
        CloseAll()
    End Sub
End Class

' Labels of all bodies: on or off, faded in and out (DCEPEK… gives the opacity).
Public Class NLOHHHJFKIKAMLKFKILGALNOBMOPCMBNJOJN
    Public DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI As New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Private mShown As Boolean

    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub
    Public Function AOKHOHBBPFCFKMDDKLBENBBAENBOGAMLEBNO() As Boolean
        Return mShown
    End Function
    Public Sub IJCCGMBBNKIPICHCLPCLMJHKPFEIGIDEBDCF(ByVal shown As Boolean)
        mShown = shown
        If shown Then DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN() Else DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
    End Sub
    ' Set from settings and scripts.
    Public Sub EGJFEBDGNGJBNGJIGFPMBHOKJCOIEDODFLCO(ByVal shown As Boolean)
        IJCCGMBBNKIPICHCLPCLMJHKPFEIGIDEBDCF(shown)
    End Sub
End Class

' Frames drawn since the renderer was last reset, and when the last one finished.
Public Class PKFJPPMGJFOENDAKLLHJJKHNKFELHPAPKIOP
    Public Frames As Long, LastFrame As Date

    Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        Frames = 0
    End Sub
    Public Sub PHGPCDNDJLBAKLHFOAAPIKONKHAJMEIDKHMO()
        Frames += 1
        LastFrame = Date.Now
    End Sub
End Class
End Namespace
