' The panel steps its holder (POBBGB…) calls on the view options panel, as the other side panels have them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class BDIFOLHPLCBGAOHNENMDCOINBEMGEHMCJPLL
    ' Texts and tooltips again.
    Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        UpdateLabels()
    End Sub
    ' The per-frame step of the panel.
    Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
        MyBase.BaseUpdate()
    End Sub
    ' After the camera's defaults are set again the controls show the settings.
    Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        SyncWithSettings()
    End Sub
End Class
End Namespace
