' The input manager's capture flags as the panels set them: keys held by the menu or a number
' box, by the web page, and by a search box.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class InputManager
    Public Sub LNEHGKCBJJPOLBFOINJBJHPBLLJPFOCKAPPM(ByVal value As Boolean)
        EJDLDCKAGIIILJOPMKKCDNBAMBHOIGCIBMKJ = value
    End Sub

    Public Sub GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ(ByVal value As Boolean)
        BEMKMKLOMEDCECMGCDOLBOOEHHDHBJCBKJHI = value
    End Sub

    Public Sub KJHEDKMAMKNIKPAIJJJFBMJMPOJBKKGDBLLD(ByVal value As Boolean)
        PFGLLBGHNNNHMJMIOKDGJPEDLPBMDMHPIDEJ = value
    End Sub
End Class
End Namespace
