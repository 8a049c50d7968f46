' Resolves a mesh name to a file in the content folders and keeps two mesh references.
' FindMeshFileName calls FindMeshFile and reduces its result to a bare file name. FindMeshFile
' passes the user and default content folders, plus three extensions, to ContentPaths.FindFile. An
' empty string means no input or no match.
Namespace Universe_Sandbox
Public Class MeshLibrary

#Region "Fields"
    Public Mesh As MTV3D65.TVMesh

#End Region

#Region "Constructor"
    Sub New()

    End Sub
#End Region

#Region "Methods"

    Public SecondaryMesh As MTV3D65.TVMesh

    Public Sub Initialize()
    End Sub

#End Region

#Region "Mesh Search"
    Public Function FindMeshFileName(ByVal meshName As String, ByVal searchSubfolders As Boolean) As String
        ' And evaluates both sides, but VB string equality treats Nothing as empty, so a Nothing
        ' name returns "".
        If meshName IsNot Nothing And Not meshName = "" Then
            Dim meshPath As String = FindMeshFile(meshName, searchSubfolders)
            If Not meshPath = "" Then
                Dim meshFile As IO.FileInfo = New IO.FileInfo(meshPath)
                ' FileInfo.Name drops the directory and keeps the extension.
                Return meshFile.Name
            End If
        End If
        Return ""
    End Function

    Public Function FindMeshFile(ByVal meshName As String, ByVal searchSubfolders As Boolean) As String
        Dim folders() As String = {ContentPaths.UserContentFolder(), ContentPaths.DefaultContentFolder()}
        ' The three candidate extensions are string-table lookups passed unchanged to the search.
        Dim extensions() As String = {FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(93376), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(93384), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(93396)}
        Return ContentPaths.FindFile(meshName, folders, extensions, searchSubfolders)
    End Function

#End Region

End Class
End Namespace
