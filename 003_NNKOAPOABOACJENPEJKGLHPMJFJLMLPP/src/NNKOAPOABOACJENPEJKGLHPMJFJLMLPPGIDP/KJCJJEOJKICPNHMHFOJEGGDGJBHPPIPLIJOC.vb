' The modal waiting screen HELHDB… opens (ShowWaitingScreen); the user closes it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class KJCJJEOJKICPNHMHFOJEGGDGJBHPPIPLIJOC
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
