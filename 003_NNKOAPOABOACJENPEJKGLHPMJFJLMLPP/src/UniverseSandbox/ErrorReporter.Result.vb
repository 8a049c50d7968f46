Namespace UniverseSandbox
' The outcomes of a report send, as SendReport and Send test them (the feedback form calls Sent Success).
' Failed comes first: SendReport's result is unset when the send stops on an error, and then reads as failed.
Partial Public Class ErrorReporter
    Public Enum SendResult
        Failed
        Sent
        InvalidAddress
        Success = Sent
    End Enum
End Class
End Namespace
