' The on/off setting the browser's settings command picks for this screen, kept on the screen.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class KPDANFMNLCJOMNGDOOPMEBNFENDMEIJNIHJF
        Public Enum FBOCKFOBGGNKEHLALKHDLKBEKNCHMDCDKDNG
            Off
            [On]
        End Enum

        Private switchState As FBOCKFOBGGNKEHLALKHDLKBEKNCHMDCDKDNG

        Public Sub BBGIPKCMJHIOBNILLFFBDBLCIHDIDCJOKNML(ByVal value As FBOCKFOBGGNKEHLALKHDLKBEKNCHMDCDKDNG)
            switchState = value
        End Sub
    End Class
End Namespace
