' Text file reading and writing under the name SecureStorage calls; the work is done by Util.
Public Module FileHelper
    Public Function ReadFile(ByVal path As String) As String
        Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.ReadFile(path)
    End Function
    Public Function WriteFile(ByVal text As String, ByVal path As String) As Boolean
        Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.WriteFile(text, path)
    End Function
End Module
