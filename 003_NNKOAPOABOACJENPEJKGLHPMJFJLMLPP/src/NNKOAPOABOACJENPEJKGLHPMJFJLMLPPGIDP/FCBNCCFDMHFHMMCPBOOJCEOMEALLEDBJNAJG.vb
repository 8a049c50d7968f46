' Password zip entry reader under the name the archive helpers call; the work is SecureStorage.ReadZipEntry.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Module FCBNCCFDMHFHMMCPBOOJCEOMEALLEDBJNAJG
    Public Function PKJPEEDDGHFNCHIGBKAJEJAEFLGECGGBEMLP(ByVal zipPath As String, ByVal entryName As String, ByVal password As String) As String
        Return Global.UniverseSandbox.SecureStorage.ReadZipEntry(zipPath, entryName, password)
    End Function
End Module
End Namespace
