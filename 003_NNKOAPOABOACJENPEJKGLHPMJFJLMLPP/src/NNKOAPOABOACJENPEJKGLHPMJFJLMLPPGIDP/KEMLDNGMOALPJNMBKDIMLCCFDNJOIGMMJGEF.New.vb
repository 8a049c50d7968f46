' The web page frame's own parts, made when the frame is made (its setup, key handling and page-height
' spacer in the scroll panel use them).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class KEMLDNGMOALPJNMBKDIMLCCFDNJOIGMMJGEF
    Public Sub New()
        loadingSpinner = New IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
        KeyPressFrame = New Squid.TextBox
        scrollSpacer = New Squid.Frame
    End Sub
End Class
End Namespace
