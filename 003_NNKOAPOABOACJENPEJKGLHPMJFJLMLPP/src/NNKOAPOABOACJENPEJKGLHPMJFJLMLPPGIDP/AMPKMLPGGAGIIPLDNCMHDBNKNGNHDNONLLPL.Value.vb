' The number box's value set under the name the sliders use for theirs.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Public Sub NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(ByVal value As Double)
            GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM = value
        End Sub
    End Class
End Namespace
