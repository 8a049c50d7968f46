Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' Point forwarders of the path editor: like the ones in .3, each looks the panel up by index
    ' (already reported when it does not resolve) and passes the call on to that curve.
    Partial Public Class CameraScript
        Public Function GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(ByVal panelIndex As Integer, ByVal itemIndex As Integer) As IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM
            Dim panel = JNEGPEKPBDLEEOMCEJOOCJNIDGKLEOOFHAMF(panelIndex)
            If panel Is Nothing Then Return Nothing
            Return panel.GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(itemIndex)
        End Function

        ' Key (time) of the point at that rank.
        Public Function KPEKCAOCECOABPDKIPGCOBNAMLNCOLKBOAOH(ByVal panelIndex As Integer, ByVal itemIndex As Integer) As Single
            Dim panel = JNEGPEKPBDLEEOMCEJOOCJNIDGKLEOOFHAMF(panelIndex)
            If panel Is Nothing Then Return 0
            Return panel.GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(itemIndex)
        End Function

        Public Sub NEOLOHACEGEFBJJNKMBANAEMOLOAMCEOJAOL(ByVal panelIndex As Integer, ByVal itemIndex As Integer, ByVal key As Single, ByVal cascade As Boolean)
            Dim panel = JNEGPEKPBDLEEOMCEJOOCJNIDGKLEOOFHAMF(panelIndex)
            If panel Is Nothing Then Exit Sub
            panel.NEOLOHACEGEFBJJNKMBANAEMOLOAMCEOJAOL(itemIndex, key, cascade)
        End Sub

        Public Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(ByVal panelIndex As Integer, ByVal key As Single)
            Dim panel = JNEGPEKPBDLEEOMCEJOOCJNIDGKLEOOFHAMF(panelIndex)
            If panel Is Nothing Then Exit Sub
            panel.AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(key)
        End Sub
    End Class
End Namespace
