' The list toggle window's parts, which nothing else makes (the input step reads its icon's state each click):
' its skin and click area cover it, the icon and arrow sit on the skin, the fader fades them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class NKEFLDIBMPILGNEBOHEGMBABDHCABGHJGNKE
        Public Sub New()
            _Skin = New Squid.Frame With {.Dock = Squid.DockStyle.Fill}
            _Icon = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK With {.Size = New Squid.Point(40, 40)}
            _Arrow = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK With {.Size = New Squid.Point(16, 16)}
            _ClickArea = New HCLEIAKDHIDAMNGNOLICABMGLFKNMMJFPABF With {.Dock = Squid.DockStyle.Fill}
            _fader = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            For Each c As Squid.Control In {_Skin, _Icon, _Arrow, _ClickArea}
                Controls.Add(c)
            Next
        End Sub
    End Class
End Namespace
