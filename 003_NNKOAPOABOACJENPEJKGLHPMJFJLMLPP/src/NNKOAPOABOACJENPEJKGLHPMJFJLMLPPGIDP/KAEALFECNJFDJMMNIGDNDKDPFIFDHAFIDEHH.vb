' The window-system query the renderer uses to tell whether the program's window is in front.
' Written over Windows Forms so it answers the same under Mono: the active form's handle, or zero
' when none of the program's forms is active.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class KAEALFECNJFDJMMNIGDNDKDPFIFDHAFIDEHH
        Public Shared Function NNGPGFAHCEJOOFAFDOAMBBPGLBCJINDKLLLH() As IntPtr
            Dim active As Form = Form.ActiveForm
            Return If(active Is Nothing, IntPtr.Zero, active.Handle)
        End Function
    End Class
End Namespace
