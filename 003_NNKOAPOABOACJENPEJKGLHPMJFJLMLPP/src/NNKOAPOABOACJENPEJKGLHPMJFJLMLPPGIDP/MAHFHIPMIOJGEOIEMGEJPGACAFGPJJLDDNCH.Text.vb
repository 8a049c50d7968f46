' The slider's number box (the field Text) under the name its callers use.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        Public Function MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK() As AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            Return Text
        End Function
    End Class
End Namespace
