' A script callback hands the selection a list of body indices: they become the selection, in order.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class SelectionList
        Public Sub ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(ByVal indices As Integer())
            items.Clear()
            If indices IsNot Nothing Then items.AddRange(indices)
        End Sub
    End Class
End Namespace
