Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Util
    'File handling functions
#Region "Functions For Managing Directories and Files"
    'Functions related to moving, deleting, checking if the file exists, related functions, etc.

    ''' <summary>
    ''' Delete a directory
    ''' </summary>
    ''' <param name="s">Path of directory to be deleted</param>
    ''' <remarks></remarks>
    Public Shared Sub DeleteDir(ByVal s As String)
        Try
            Dim di As DirectoryInfo = New DirectoryInfo(s)
            ' Delete() is not recursive. A folder with any content throws IOException, which is
            ' logged and swallowed.
            di.Delete()
            ' Reached only when Delete succeeded.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25578) & s, False)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25614) & s, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes a file in the give location.
    ''' </summary>
    ''' <param name="s">File to be deleted</param>
    ''' <remarks>Attempts to use the fileinfo.delete() function in .NET to remove the file.</remarks>
    Public Shared Sub DeleteFile(ByVal s As String)
        Try
            Dim fi As FileInfo = New FileInfo(s)
            ' FileInfo.Delete does not throw for a missing file, so the next line also runs for a
            ' file that never existed.
            fi.Delete()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25646) & s, False)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25678) & s, ex)
        End Try
    End Sub


    Public Shared Function GetEnvVar() As String
        ' Environ returns "" when the variable is not set.
        Return Environ(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25706))
    End Function

    ''' <summary>
    ''' Checks to see if a file exists.
    ''' </summary>
    ''' <param name="sFile">File to check for existance.</param>
    ''' <returns>True if exist. False To both file non-existence and error checking the file.</returns>
    ''' <remarks></remarks>
    Public Shared Function FileExists(ByVal sFile As String) As Boolean
        Try
            Dim fi As FileInfo
            fi = New FileInfo(sFile)
            ' Exists is False for a directory, so a folder path gives False. Errors are swallowed
            ' without logging.
            Return fi.Exists
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves a file to a new location.
    ''' </summary>
    ''' <param name="s">Filepath of file to move</param>
    ''' <param name="dest">Destination path for file to move to</param>
    ''' <remarks>Attempts to use the FileInfo.MoveTo function in .NET to Move the file</remarks>
    Public Shared Sub MoveFile(ByVal s As String, ByVal dest As String)
        Try
            Dim fi As FileInfo = New FileInfo(s)
            ' MoveTo throws if dest already exists, because there is no overwrite. The error is
            ' logged and the source stays where it was.
            fi.MoveTo(dest)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25732) & s, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves a Directory to a new Location.
    ''' </summary>
    ''' <param name="s">Directory path to move</param>
    ''' <param name="dest">Destination directory path to move to</param>
    ''' <remarks>Attempts to use the DirectoryInfo.MoveTo function in .NET to Move the Directory</remarks>
    Public Shared Sub MoveDir(ByVal s As String, ByVal dest As String)
        Try
            Dim di As DirectoryInfo = New DirectoryInfo(s)
            ' DirectoryInfo.MoveTo fails when dest exists or is on another volume. Both cases are
            ' logged and swallowed.
            di.MoveTo(dest)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25762) & s, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True if the given directory exists.
    ''' </summary>
    ''' <param name="s">Directory path to check for.</param>
    ''' <returns>True if the file exists and is a directory, false otherwise.</returns>
    ''' <remarks></remarks>
    Public Shared Function DirExists(ByVal s As String) As Boolean
        ' Unlike FileExists, this has no Try. Nothing, "" or an illegal path throws to the caller.
        Dim di As DirectoryInfo = New DirectoryInfo(s)
        Return di.Exists
    End Function

    ''' <summary>
    ''' Returns the most recently created file in the given directory.
    ''' </summary>
    ''' <param name="s">Directory to check for new file.</param>
    ''' <returns>Filepath of newest file created in the given directory location.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetNewestFile(ByVal s As String) As String
        Try
            Dim dir As System.IO.DirectoryInfo
            dir = New System.IO.DirectoryInfo(s)
            Dim fInfo As System.IO.FileInfo
            Dim lastDateTime As System.DateTime
            Dim lastFile As String
            Dim fArray() As System.IO.FileInfo
            ' The flag only chooses which of two search patterns is used.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NIJCDIMIFPJILGJABEGGHGIBJHIBOMNLCGGK Then
                fArray = dir.GetFiles(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25796))
            Else
                fArray = dir.GetFiles(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25812))
            End If
            lastFile = ""
            For Each fInfo In fArray
                ' Comparing with Nothing (DateTime.MinValue) makes sure the first file is taken.
                ' Creation time decides, not last write. On a tie the earlier file in enumeration
                ' order is kept, and an empty folder gives "".
                If fInfo.CreationTime > lastDateTime Or lastDateTime = Nothing Then
                    lastDateTime = fInfo.CreationTime
                    lastFile = fInfo.FullName
                End If
            Next

            Return lastFile
        Catch ex As Exception
            ' A missing directory throws DirectoryNotFoundException, which ends here as "".
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25826), ex)
            Return ""
        End Try
    End Function

    Public Shared Function EnsureDirExists(ByVal s As String) As Boolean
        'Verifies that a directory exists, and creates it if it does not. Returns true if the directory exists
        Try
            Dim di As DirectoryInfo = New DirectoryInfo(s)
            ' Create also makes any missing parent folders. True means the directory exists now,
            ' whether it was made here or earlier.
            If Not di.Exists Then di.Create()
            Return True
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25884), ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns true if the required directories were created (or already existed)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function EnsurePathDirExists(ByVal Path As String) As Boolean
        'Given any file name, this will ensure the file's directory exists. If the directory is invalid, the function returns False.
        Try
            Dim fi As FileInfo = New FileInfo(Path)
            ' This creates the folder that holds Path, not Path itself. "C:\a\b\c.txt" creates
            ' C:\a\b, and "C:\a\b" creates only C:\a.
            If Not fi.Directory.Exists() Then fi.Directory.Create()
            Return True
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25928), ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks for a file in the given folders, first as given and then with each of the given extensions.
    ''' </summary>
    ''' <returns>Path of the first file found, or empty-string if none exists</returns>
    ''' <remarks></remarks>
    Public Shared Function FindFile(ByVal s As String, ByVal paths As String(), ByVal exts As String(), ByVal bShowError As Boolean) As String
        ' s must not be Nothing, since Trim would throw outside any Try. Paths and names are
        ' joined with no separator, so each entry in paths needs its own trailing one.
        s = s.Trim()
        Dim p As String
        Dim e As String
        ' Exact names in every folder are tried before any extension. With paths {A, B}, exts
        ' {.png} and s "ship", the order is A+ship, B+ship, A+ship.png, B+ship.png, so an exact
        ' match in B beats ship.png in A.
        For Each p In paths
            If FileExists(p & s) Then
                Return p & s
            End If
        Next
        For Each p In paths
            For Each e In exts
                If FileExists(p & s & e) Then
                    Return p & s & e
                End If
            Next
        Next
        If bShowError Then
            ' Logged only on request. "" is returned either way.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25972) & s, Nothing)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Returns a file path in the local data folder that does not exist yet.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUniqueLocalFile(Optional ByVal s As String = "", Optional ByVal bAddExtension As Boolean = True) As String
        s = CleanNewLines(s)
        If s = "" Then
            ' CleanNewLines trims spaces, so a name made only of spaces also gets a generated name
            ' here.
            s = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(26008) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KECBEECODLKKHHMMDMIDEKNAOMFGCGKKOABF(Now, False)
        End If
        ' GetLocalDataFile also creates the folder.
        s = GetLocalDataFile(s)
        If bAddExtension Then
            ' The name is only checked, not reserved. Nothing is created, so two calls made before
            ' either file exists can return the same path.
            s = GetUniqueFileName(s & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(26036))
        Else
            s = GetUniqueFileName(s)
        End If
        Return s
    End Function
#End Region

End Class
End Namespace
