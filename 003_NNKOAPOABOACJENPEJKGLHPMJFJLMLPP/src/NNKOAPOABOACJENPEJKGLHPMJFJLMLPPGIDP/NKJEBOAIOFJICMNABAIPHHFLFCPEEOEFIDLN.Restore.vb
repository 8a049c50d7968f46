' Simulation steps the saved-game restore (LOFELN….BOEPIN…) calls; the code shows nothing of them but
' the call (the first gets the index of the body named in the saved settings).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
    Public Sub NNNDLJELIIHFLFKLCCEHIBNFKOMMLGHMCFHG(ByVal bodyIndex As Integer)
    End Sub

    Public Sub NIOLPGEFAKFPAFEDOJNAEJKJJECALPAMJPDF()
    End Sub

    Public Sub DJOPAICJPNENHEMBJEGEIMOFNAINICICJGCA()
    End Sub
End Class
End Namespace
