' The level the browser's settings command picks for this screen (Off to Maximum), kept on the screen.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class FOPNOIMNNALGIGELDMGBOIOLGLNIGPGODCBK
        Private level As PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP

        Public Sub BBGIPKCMJHIOBNILLFFBDBLCIHDIDCJOKNML(ByVal value As PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP)
            level = value
        End Sub
    End Class
End Namespace
