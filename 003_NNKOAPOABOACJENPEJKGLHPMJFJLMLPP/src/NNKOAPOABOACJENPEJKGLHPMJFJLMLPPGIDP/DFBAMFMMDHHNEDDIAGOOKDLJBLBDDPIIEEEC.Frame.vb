Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' The frame step (BJKEAMIJ….FrameStep) advances this object once per frame, and nothing else in the program uses it.
    ' The code shows nothing of what it did, so its step holds no work of its own.
    Public MGBFOHAHIGFLBMBNPDBCHFHJHGOMFDCDNMOM As New FrameStepObject
    Public Class FrameStepObject
        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        End Sub
    End Class
End Module
End Namespace
