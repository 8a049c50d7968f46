' The pointer-tool bar under the names the windows and the tutorial use: its buttons, its new-body button,
' a press of it, and the return to the normal pointer (Nothing: without the click sound).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class ToolModeBar
        ' The six tool buttons, which nothing else makes (the callers only click and mark them): made in a row.
        Public Sub New()
            cmdNormal = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK : cmdMultiSelect = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            cmdHand = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK : cmdFind = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            cmdNew = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK : cmdAction = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            Panels.Row(Me, cmdNormal, cmdMultiSelect, cmdHand, cmdFind, cmdNew, cmdAction)
        End Sub

        Public Function JKPFCIKCJLJBPNNNBAMBOIDLKGFMHCBKBBGN() As Squid.Control
            Return cmdNew
        End Function

        Public Sub PCELKPOMGJOEHFLAJMEAAAABEHLHCMNOLBJB(ByVal sender As Squid.Control)
            cmdNew_OnMouseClick(sender)
        End Sub

        Public Sub NHIEBBIPBDDGAFMEMPINDCOENPOLJBLKHKKA(ByVal sender As Squid.Control)
            cmdNormal_OnMouseClick(sender)
        End Sub
    End Class
End Namespace
