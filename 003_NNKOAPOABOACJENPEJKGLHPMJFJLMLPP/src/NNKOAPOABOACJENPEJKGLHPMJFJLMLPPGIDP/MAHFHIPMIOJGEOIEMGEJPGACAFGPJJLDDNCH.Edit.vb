' The slider's held state: set while its bar has the pointer, so refreshes leave its value alone.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        Private held As Boolean

        Public Function HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP() As Boolean
            Return held
        End Function

        Private Sub INDOGJBJLKMKMMHBPHMJPDLHGFFBEEMJABMF(ByVal value As Boolean)
            held = value
        End Sub
    End Class
End Namespace
