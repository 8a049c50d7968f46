' The side window's three panels (view options, add-body window, find window), which nothing else makes: made
' with the window, as the tool bar, the input step and the mouse tool that fade and read them expect; and the
' width its per-frame step eases toward the screen's.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class POBBGBKOIJPPMNGDOFMJENGMFAFBFGPIHBFL
        Public Sub New()
            HGLLOLEDGPMNOHDFFIFOPEOLDOHGDOKBBNMH = New BDIFOLHPLCBGAOHNENMDCOINBEMGEHMCJPLL
            POMMIHJOMLDNIFNNPLMEDKEHBEAPFMEDLGEM = New COFJGHCDEGIBFFAEANGOLHAMLCLFGLNPPFCO
            KCGOAHLJPKBGNDKKGCHHDFAJKAKLEHLIDBNM = New ObjectSearchScreen
            PIOFHBFNNCINKPKAOPJDIKIBKLFGNMHHJNCH = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
            For Each c As Squid.Control In {CType(HGLLOLEDGPMNOHDFFIFOPEOLDOHGDOKBBNMH, Squid.Control), POMMIHJOMLDNIFNNPLMEDKEHBEAPFMEDLGEM, KCGOAHLJPKBGNDKKGCHHDFAJKAKLEHLIDBNM}
                Controls.Add(c)
            Next
        End Sub
    End Class
End Namespace
