' The modal window HELHDB… opens (ShowWaitingScreen) when the feedback button or the report commands set their
' request flag: the bug/feedback report dialog (its screenshot mode reads the flag the screenshot-report command sets).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class KJCJJEOJKICPNHMHFOJEGGDGJBHPPIPLIJOC
        Inherits DialogReportBug
    End Class
End Namespace
