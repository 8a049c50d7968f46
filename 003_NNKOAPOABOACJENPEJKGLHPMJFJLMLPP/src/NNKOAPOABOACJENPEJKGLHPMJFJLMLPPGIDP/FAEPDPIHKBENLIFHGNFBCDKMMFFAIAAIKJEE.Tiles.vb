' The large screenshot the screenshot panel (EPAPOPMB…) asks for with two counts: the tiled capture, cols by rows.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class FAEPDPIHKBENLIFHGNFBCDKMMFFAIAAIKJEE
    Public Shared Sub CIKGCFBKDCLDICEPBCOKCCHLDAGMGMPEJDEK(ByVal cols As Integer, ByVal rows As Integer)
        TakeTiledScreenshot(cols, rows)
    End Sub
End Class
End Namespace
