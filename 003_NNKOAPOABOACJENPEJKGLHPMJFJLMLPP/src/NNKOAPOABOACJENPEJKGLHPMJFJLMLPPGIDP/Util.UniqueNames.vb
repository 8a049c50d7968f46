Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Util
#Region "Functions For Building File Paths"
    'Functions to build new file paths, rename files/directories, return Extension, etc
    'Mostly just string manipulation stuff

    ''' <summary>
    ''' Given a directory path, returns a directory with a number appended (eg C:\foo Exists, returns C:\foo-1, C:\foo-2, etc)
    ''' </summary>
    ''' <param name="f">Directory to find a path for.</param>
    ''' <returns>Directory path (as a string) for a directory that does not exist.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetUniqueDirName(ByVal f As String) As String
        'If f exists, given a string "C:\Test" returns "C:\Test-1" If C:\Test-1 does not exist (thus the reason for the function).
        'If f doesn't exist it just returns the original string
        If Not DirExists(f) Then
            Return f 'Good, we're done- it doesn't exist
        End If

        Dim di As DirectoryInfo = New DirectoryInfo(f)

        Dim s As String = ""
        Dim i As Integer
        i = 0
        ' The counter restarts at 1 on every call and climbs until a name is free. Only
        ' directories count, so a file with that name does not stop the loop.
        Do While (DirExists(f & s))
            i = i + 1
            s = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24316) & i
        Loop

        Return (f & s)
    End Function

    ''' <summary>
    ''' Given a file path, returns a file name with a number appended (eg C:\Foo.txt Exists, returns C:\Foo-1.txt, presuming that doesn't Exist, C:\Foo-2.txt, etc.)
    ''' </summary>
    ''' <param name="f">Filepath to find a path for</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUniqueFileName(ByVal f As String) As String
        ' A file that does not exist is returned unchanged.
        If FileExists(f) Then
            Dim fi As FileInfo = New FileInfo(f)
            Dim p As String = RemoveExtension(f)
            Dim e As String = fi.Extension
            Dim s As String = ""
            Dim i As Integer
            i = 0
            ' The counter goes between the name without extension and the extension. Only files
            ' are checked, so a directory with the candidate name is not treated as taken.
            Do While (FileExists(p & s & e))
                i = i + 1
                s = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24322) & i
            Loop
            Return p & s & e
        End If
        Return f
    End Function

#End Region
End Class
End Namespace
