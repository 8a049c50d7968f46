' The hint frame's two line labels, which nothing else makes (SetText only sizes and fills them): the main
' line at the top, the second line under it; the frame starts hidden until its fader shows it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IGCURHud
        Public Sub New()
            mainLabel = New Squid.Label With {.Position = New Squid.Point(6, 6)}
            secondaryLabel = New Squid.Label With {.Position = New Squid.Point(6, 12 + mainFont)}
            Controls.Add(mainLabel)
            Controls.Add(secondaryLabel)
            Visible = False
        End Sub
    End Class
End Namespace
