Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Util
    'Generic Utility Functions
#Region "Util"
    'Very general functions- not a category you'd expect
    'Functions that do random but useful things
    'Functions which help you in a common process. Many of these are simply semantics (someone not knowing enough programming to check If something is nothing. If Not Nothing Is Nothing Then Or..?)
    'Then again, that's why I'm writing this
    ''' <summary>
    ''' Checks to see if the directory given points to an empty directory.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function IsDirEmpty(ByVal dir As String) As Boolean
        Dim direc As DirectoryInfo = New DirectoryInfo(dir)


        'if it doesnt' exist, it doesn't have contents. Return true.
        If direc.Exists = False Then
            ' A missing folder counts as empty, so callers cannot tell missing from empty.
            ' GetDirectories and GetFiles can still throw, for example on denied access, and that
            ' is not caught here.
            Return True
        End If

        'get subdirectories and files
        Dim dirs() As DirectoryInfo = direc.GetDirectories

        'if there are no subdirectories,
        If dirs.Length = 0 Then
            'check that there are no files
            Dim fil() As FileInfo = direc.GetFiles
            If fil.Length = 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    Public Shared Function IsPathWritable(ByVal s As String) As Boolean
        ' The probe is s with ".touch" appended, not a file inside s. "C:\Game\data" probes
        ' "C:\Game\data.touch", so the folder tested is the one that holds it.
        Dim fname As String = s & ".touch"
        If EnsurePathDirExists(fname) Then
            Try
                Dim sw As StreamWriter = New StreamWriter(fname)
                sw.WriteLine("Test")
                sw.Flush()
                sw.Close()
                ' The probe is removed again. If the delete throws, the result is False and the
                ' file may stay behind.
                File.Delete(fname)
                Return True
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24742) & s, ex)
            End Try
        Else
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24794) & s, Nothing)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns a path under the base data folder with the file specified appended at the end. Creates directories- ensures the path is fully created.
    ''' </summary>
    ''' <param name="s"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetBasePathFile(ByVal s As String) As String
        Dim p As String = GetBasePath() & s
        ' s is appended as-is with no separator added. The creation result is ignored, so the path
        ' is returned even if its folder could not be made.
        EnsurePathDirExists(p)
        Return p
    End Function


    Public Shared Sub DeleteLocalTempFile()
        DeleteFile(GetLocalAppDataFile(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24328)))
    End Sub

    ''' <summary>
    ''' Returns the start up path of the application.
    ''' </summary>
    ''' <returns>Path where the application resides.</returns>
    ''' <remarks>This is directly equivalent to <var>Application.StartupPath</var></remarks>
    Public Shared Function GetProgramPath() As String
        'Returns the path of the application so we can CD to it.
        'This is needed so that Content paths start from the Debug or Release folder
        'ie c:\Code\Debug
        Return Application.StartupPath()
    End Function


    Public Shared Function GetContentPath() As String
        Return GetContentDirPath("")
    End Function


    Public Shared Function GetAudioPath() As String
        Return GetContentDirPath("Audio")
    End Function

    Public Shared Function GetCorePath() As String
        Return GetContentDirPath("Core")
    End Function

    Public Shared Function GetResourcesPath() As String
        Return GetContentDirPath("Resources")
    End Function

    Public Shared Function GetSystemDataPath() As String
        Return GetContentDirPath("System Data")
    End Function

    Public Shared Function GetUserDataPath() As String
        Return GetContentDirPath("UserData")
    End Function

    Public Shared Function GetUIPath() As String
        Return GetContentDirPath("UI")
    End Function

    Public Shared Function GetSavesPath() As String
        Return GetContentDirPath("Saves")
    End Function

    Public Shared Function GetExtraContentPath() As String
        Return GetContentDirPath(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24478))
    End Function

    Public Shared Function GetOtherContentPath() As String
        Return GetContentDirPath(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24508))
    End Function

    Public Shared Function CleanNewLines(ByVal s As String) As String
        ' CRLF must be replaced before lone CR, because the other order would turn each CRLF into
        ' two LFs. "a\r\nb\rc" becomes "a\nb\nc".
        s = s.Replace(vbCrLf, vbLf)
        s = s.Replace(vbCr, vbLf)
        ' Only spaces are trimmed. Leading or trailing tabs and line feeds stay.
        Return s.Trim(" "c)
    End Function


    ''' <summary>
    ''' Returns the Extension of a filename, verifying the filename is valid.
    ''' </summary>
    ''' <param name="f">Filename to retrieve the extension from. Can be fully qualified or not.</param>
    ''' <returns>Extension (with period) of the filename. Empty if no match found. STRING.EMPTY if invalid filename</returns>
    ''' <remarks>Returns .Extension from System.IO.FileInfo</remarks>
    Public Shared Function GetExtension(ByVal f As String) As String
        Try
            Dim fi As FileInfo = New FileInfo(f)
            ' Extension includes the period and is "" when the name has none. The FileInfo
            ' constructor throws on Nothing, "" or illegal path characters, and that ends as "".
            Return fi.Extension
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24544), ex)
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Returns the Filename portion of a string, assuming it's a filepath (fully qualified or not, we just take the part after the last slash and truncate the extension
    ''' </summary>
    ''' <param name="path">Path to parse for filename</param>
    ''' <returns>For dir/sub/file.txt, returns file</returns>
    ''' <remarks></remarks>
    Public Shared Function GetFileNameNoExt(ByVal path As String) As String
        Try
            Dim fi As FileInfo = New FileInfo(path)
            ' Name "file.txt" (8 chars) minus Extension ".txt" (4) gives Substring(0, 4) = "file".
            ' Only the last extension goes, so "a.tar.gz" gives "a.tar".
            Return fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24568), ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the full filename portion of a string, assuming it's a filepath (fully qualified or not, we just take the part after the last slash)
    ''' </summary>
    ''' <param name="path">Path to parse for filename</param>
    ''' <returns>For dir/sub/file.txt, returns file.txt</returns>
    ''' <remarks>Untested</remarks>
    Public Shared Function GetFullFileName(ByVal path As String) As String
        Try
            Dim fi As FileInfo = New FileInfo(path)
            Return fi.Name
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24630), ex)
            Return ""
        End Try
    End Function


    Public Shared Function RemoveLastSegment(ByVal s As String) As String
        If s Is Nothing Then Return ""

        ' Mid$ is 1-based, so iPoint walks from s.Length down to 1. An empty string skips the loop
        ' and is returned as "".
        Dim iPoint As Integer
        iPoint = s.Length

        Do While iPoint >= 1
            ' The first match found from the end decides. This character cuts the string just
            ' before it, while either stop character below returns s whole.
            If Mid$(s, iPoint, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24672) Then
                Return Left$(s, iPoint - 1)
            ElseIf Mid$(s, iPoint, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24678) _
                Or Mid$(s, iPoint, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24684) Then
                Return s
            End If
            iPoint = iPoint - 1
        Loop

        Return s
    End Function


    Public Shared Function RemoveExtension(ByVal s As String) As String
        If s Is Nothing Then Return ""

        Dim iPoint As Integer
        iPoint = s.Length

        Do While iPoint >= 1
            ' Same backward scan as RemoveLastSegment, with its own characters. If none matches, s
            ' is returned unchanged.
            If Mid$(s, iPoint, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24690) Then
                Return Left(s, iPoint - 1)
            ElseIf Mid$(s, iPoint, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24696) _
                Or Mid$(s, iPoint, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24702) Then
                Return s
            End If

            iPoint = iPoint - 1
        Loop

        Return s
    End Function

#End Region
End Class
End Namespace
