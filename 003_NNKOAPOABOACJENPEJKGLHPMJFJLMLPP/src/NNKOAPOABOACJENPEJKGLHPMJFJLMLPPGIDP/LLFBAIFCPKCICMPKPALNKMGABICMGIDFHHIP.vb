' Text helper the add-body list and the focus grid create: the string functions (MiscCode) with the
' title-case call under the name its callers use.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class LLFBAIFCPKCICMPKPALNKMGABICMGIDFHHIP
        Inherits MiscCode.StringFunctions

        Public Function FPGJCJEJLEOFHCBLLGCMBLIKNJHEICGPBMKN(ByVal name As String) As String
            Return titleCase(name)
        End Function
    End Class
End Namespace
