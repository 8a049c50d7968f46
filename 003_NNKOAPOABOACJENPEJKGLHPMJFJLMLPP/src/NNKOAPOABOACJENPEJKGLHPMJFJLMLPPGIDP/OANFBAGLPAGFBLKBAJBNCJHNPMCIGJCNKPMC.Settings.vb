' Splitting a "key=value;key=value" text, the form the program's parameter reader (ModCommon.GetParameter) reads:
' the items of a line (the settings line in SandBox.universe.vb), and one item's key (trimmed, lower case, as the
' callers' cases are written) and value (trimmed).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module OANFBAGLPAGFBLKBAJBNCJHNPMCIGJCNKPMC
        Public Function BOGKLCODHKHOHDNHCIBKEAEIMEEBEPHHIALD(ByVal text As String) As String()
            If text Is Nothing Then Return New String() {}
            Return text.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        Public Sub JAGGIOOCGFPKGMHFFENBGICNODMLAGJAFDKJ(ByVal text As String, ByRef key As String, ByRef value As String)
            Dim i As Integer = If(text Is Nothing, -1, text.IndexOf("="c))
            If i < 0 Then
                key = If(text, "").Trim().ToLower() : value = ""
            Else
                key = text.Substring(0, i).Trim().ToLower() : value = text.Substring(i + 1).Trim()
            End If
        End Sub
    End Module
End Namespace
