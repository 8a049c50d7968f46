Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO
    ' After a tangent edit: the next solve recomputes the curve although no point moved.
    Public Sub HFCBNCJFAAPMBAAMPEPGHKKPKIOAFHMJBIJJ(ByVal solveAgain As Boolean)
        forceSolve = solveAgain
    End Sub
End Class
End Namespace
