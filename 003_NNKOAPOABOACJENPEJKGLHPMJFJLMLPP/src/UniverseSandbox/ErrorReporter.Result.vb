Namespace UniverseSandbox
' The outcomes of a report send, as SendReport and Send test them.
Partial Public Class ErrorReporter
    Public Enum SendResult
        Sent
        Failed
        InvalidAddress
    End Enum
End Class
End Namespace
