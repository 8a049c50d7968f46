' The system section's rope toggle opens the rope pop-up: its key is the one the toggle compares for that pop-up.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class BMBMHLFOEMLCMJDBJJALMEKNPNAOJHECGPNA
        Public Sub New()
            _RopeButton = New PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136818))
        End Sub
    End Class
End Namespace
