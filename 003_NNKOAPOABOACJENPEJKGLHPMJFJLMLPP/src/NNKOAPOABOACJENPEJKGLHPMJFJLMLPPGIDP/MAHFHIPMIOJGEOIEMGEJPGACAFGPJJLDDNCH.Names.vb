' The slider under the readable names the rope pop-up uses: value changed, name label, number get/set.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        Public Event ValueChanged(ByVal sender As Squid.Control)

        Private Sub OnValueChanged(ByVal sender As Squid.Control) Handles Me.AEAIGNDDJELLCOOFGAFAFKILLOLGPOJBHFDJ
            RaiseEvent ValueChanged(sender)
        End Sub

        Public Sub SetText(ByVal value As String)
            SetNameLabel(value)
        End Sub

        Public Function GetNumber() As Single
            Return GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
        End Function

        Public Sub SetNumber(ByVal value As Single)
            NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(value)
        End Sub
    End Class
End Namespace
