' The content folders the mesh lookup (MeshLibrary.vb) searches, user content first, and the file search over
' them: the program's own search (Util.FindFile), then, when asked, the folders below them.
Namespace Universe_Sandbox
Public Class ContentPaths
    Public Shared Function UserContentFolder() As String
        Return Global.NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.GetUserDataPath()
    End Function

    Public Shared Function DefaultContentFolder() As String
        Return Global.NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.GetContentPath()
    End Function

    Public Shared Function FindFile(ByVal name As String, ByVal folders As String(), ByVal exts As String(), ByVal searchSubfolders As Boolean) As String
        Dim found As String = Global.NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.FindFile(name, folders, exts, False)
        If found <> "" OrElse Not searchSubfolders Then Return found
        For Each folder As String In folders
            If Not IO.Directory.Exists(folder) Then Continue For
            Dim subs As New List(Of String)
            For Each d As String In IO.Directory.GetDirectories(folder, "*", IO.SearchOption.AllDirectories)
                subs.Add(d & IO.Path.DirectorySeparatorChar)
            Next
            found = Global.NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.FindFile(name, subs.ToArray(), exts, False)
            If found <> "" Then Return found
        Next
        Return ""
    End Function
End Class
End Namespace
