' The speech queue's three-argument call (text, delay, important), written from its callers.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class EIJFNJOBGLOPEJIEEIHMNJKDBAMCDLAFNAKF
    ' Queues the text as FODAMM… does and keeps the important flag with it. The worker speaks in queue order on
    ' its own thread, so no delay is waited here (the caller is the per-frame step).
    Public Sub EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI(ByVal text As String, ByVal delay As Single, ByVal important As Boolean)
        FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA(text, Nothing)
        If TTSSentences IsNot Nothing Then
            For i As Integer = 1 To TTSSentences.GetUpperBound(0)
                If TTSSentences(i).sentence = text Then TTSSentences(i).important = important
            Next
        End If
    End Sub
End Class
End Namespace
