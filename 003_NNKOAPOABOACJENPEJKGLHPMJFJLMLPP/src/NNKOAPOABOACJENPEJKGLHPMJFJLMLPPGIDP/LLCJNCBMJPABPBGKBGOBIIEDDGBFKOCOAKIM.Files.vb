Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LLCJNCBMJPABPBGKBGOBIIEDDGBFKOCOAKIM
    ' A loaded simulation goes on from the time it was saved at.
    Public Sub SetSimulationTime(ByVal seconds As Double)
        mSimSeconds = seconds
    End Sub
End Class
End Namespace
