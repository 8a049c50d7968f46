' The web page frame's own parts, made when the frame is made (its setup and key handling use them).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class KEMLDNGMOALPJNMBKDIMLCCFDNJOIGMMJGEF
    Public Sub New()
        loadingSpinner = New IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
        KeyPressFrame = New Squid.TextBox
    End Sub
End Class
End Namespace
