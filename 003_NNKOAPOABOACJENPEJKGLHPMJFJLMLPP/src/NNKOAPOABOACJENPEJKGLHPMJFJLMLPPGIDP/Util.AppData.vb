Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Util
    'Deals with AppData directories
#Region "AppData"
    'This was getting enough use that I wanted it in an Easy-To-Find Category- functions necessary for storing userdata
    'Can help version updates.

    ''' <summary>
    ''' Given a string, creates AppData\Local\...\FILENAME.TTT
    ''' </summary>
    ''' <param name="s">File name to write to. This function will return the proper base-path to write to.</param>
    ''' <returns>Filepath with AppData going to FileName. </returns>
    ''' <remarks>ie AppData\[VersionDiff]\doodoo.scr</remarks>
    Public Shared Function GetLocalAppDataFile(ByVal s As String) As String
        ' The parts are joined with no separator added. Only the folder holding the final name is
        ' created.
        Dim n As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24850) & s
        ' If that folder cannot be made, a path under the startup folder is returned instead, and
        ' its folder is neither created nor checked.
        If EnsurePathDirExists(n) Then Return n
        'Otherwise, we cannot access the path (no perms?)
        Return Application.StartupPath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24890) & s
    End Function

    Public Shared Function GetBasePath() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24896)
    End Function

    Public Shared Function GetDefaultDataFile() As String
        Dim n As String = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24936)
        ' On failure the fallback under the startup folder is returned unchecked.
        If EnsurePathDirExists(n) Then Return n
        'Otherwise, we cannot access the path (no perms?) (Should never happen, so we're returning something kinda random, smile.)
        Return Application.StartupPath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24952)
    End Function

    ''' <summary>
    ''' Same pattern as GetLocalAppDataFile, but under GetBasePath. The fallback path is not
    ''' created.
    ''' </summary>
    Public Shared Function GetBaseFolderFile(ByVal s As String) As String
        Dim n As String = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24958) & s
        If EnsurePathDirExists(n) Then Return n
        Return Application.StartupPath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24972) & s
    End Function

    ''' <summary>
    ''' Verifies that the game's appdata is created and ready to use. Call on startup when the user logs in.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetAppDataPath(ByVal s As String, Optional ByVal folder As String = "") As String
        'Creates the folder and ensures it exists. All you need to do to have AppData is run this on app startup.
        Dim p As String
        ' An empty folder uses the one-level form. Otherwise folder and s are joined with a
        ' separator segment between them.
        If folder = "" Then
            p = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24978) & s
        Else
            p = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(24996) & folder & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25014) & s
        End If
        ' EnsurePathDirExists treats p as a file path. It creates the folder containing s, not s
        ' itself, and its result is ignored.
        EnsurePathDirExists(p)
        Return p
    End Function

    Public Shared Function GetSharedAppDataPath(ByVal s As String, Optional ByVal folder As String = "") As String
        'Creates the folder and ensures it exists. All you need to do to have AppData is run this on app startup.
        Dim p As String
        If folder = "" Then
            p = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25020) & s
        Else
            p = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25038) & folder & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25056) & s
        End If
        ' As in GetAppDataPath, this creates the parent of s and ignores failure.
        EnsurePathDirExists(p)
        Return p
    End Function


    Public Shared Function GetRoamingDataFile(ByVal s As String) As String
        'Returns GetRoamingDataPath with the file specified appended on
        Dim p As String = GetRoamingDataPath() & s
        EnsurePathDirExists(p)
        Return p
    End Function

    Public Shared Function GetLocalDataFile(ByVal s As String) As String
        'Returns GetLocalDataPath with the file specified appended on
        Dim p As String = GetLocalDataPath() & s
        EnsurePathDirExists(p)
        Return p
    End Function

    ''' <summary>
    ''' Returns the roaming data folder, creating it first if asked to
    ''' </summary>
    ''' <param name="bVerify">Optional param- If True: Ensures the directory exists before returning.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRoamingDataPath(Optional ByVal bVerify As Boolean = False) As String
        'Note: Same result as GetAppDataPath but we might continue to change ("As User decides")
        Dim RoamingPath As String = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25062)
        ' Without bVerify nothing is created or checked. The creation result is ignored either
        ' way.
        If bVerify Then EnsurePathDirExists(RoamingPath)
        Return RoamingPath
    End Function

    Public Shared Function GetLocalDataPath(Optional ByVal bVerify As Boolean = False) As String
        'Returns the local data folder, creating it first if asked to
        Dim LocalPath As String = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25082)
        If bVerify Then EnsurePathDirExists(LocalPath)
        Return LocalPath
    End Function

    ''' <summary>
    ''' Gets the runtime version of the path given. If the file is unreadable for any reason, returns an empty string.
    ''' </summary>
    ''' <param name="sPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAssemblyRuntimeVersion(ByVal sPath As String) As String
        'Gets the runtime version of the EXE given by sPath
        Try
            If FileExists(sPath) Then
                ' ReflectionOnlyLoadFrom keeps the assembly loaded until the AppDomain unloads. A
                ' file that is not a .NET assembly throws BadImageFormatException, which is
                ' logged.
                Dim asm As Reflection.Assembly = Reflection.Assembly.ReflectionOnlyLoadFrom(sPath)
                Dim CurVersion As String = asm.ImageRuntimeVersion
                ' The result is the path plus the version, such as "C:\x.exe - v4.0.30319", not
                ' the version alone.
                Return sPath & " - " & CurVersion
            End If
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25120) & sPath, ex)
        End Try
        ' A missing file returns "" without logging.
        Return ""
    End Function

    'End of appdata handling
#End Region
End Class
End Namespace
