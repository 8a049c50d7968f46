' Starts files and external processes, and builds paths to content folders next to the executable
' or under the base data folder. The launch methods run the same conditional pre-launch call
' first. They then pass the path to Process.Start, catching and logging failures.
' GetContentDirPath searches once for a folder prefix and keeps it in Static locals, so later
' calls reuse the prefix found by the first successful search. The sub-path helpers create the
' parent directory before returning a path, but return the path even when creation fails.
Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Util
#Region "Commands to interact with the FileSystem"
    'Given a filePath, clicks / opens the file or directory with the user's default app
    'eg Click (folder) on blah.jpg opens "Pictures and Video 2012"
    Public Shared Sub OpenWithDefaultApp(ByVal f As String)
        ' The pre-launch call sits outside the Try, so an exception from it reaches the caller
        ' instead of being logged.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
        Try
            Process.Start(f)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25170) & f, ex)
        End Try
    End Sub

    'Returns the path of a content folder next to the application, searching for the content folder on the first call
    Public Shared Function GetContentDirPath(ByVal s As String) As String
        ' Static locals persist across calls: once bFound is True the search is skipped, and the
        ' stored sPrefix is joined to any later s, though only the first caller's folder was
        ' tested.
        Static bFound As Boolean = False
        Static sPrefix As String = ""
        If Not bFound Then
            Dim fi As FileInfo
            Dim i As Integer = 1
            Do
                ' Only passes 1 and 2 assign a prefix; passes 3 to 5 keep the pass-2 prefix and
                ' test the same folder again.
                Select Case i
                    Case 1
                        sPrefix = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25216)
                    Case 2
                        sPrefix = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25222)
                End Select
                ' Building a FileInfo for a name inside the candidate folder lets fi.Directory
                ' test the folder itself.
                fi = New FileInfo(Application.StartupPath() & sPrefix & s & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25234))
                If fi.Directory.Exists Then
                    bFound = True
                End If
                i = i + 1
                ' After five passes without a match, logs the folder name and returns an empty
                ' string; bFound stays False, so the next call searches again.
                If i > 5 Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25240) & s & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25274), Nothing)
                    Return ""
                End If
            Loop While Not bFound
        End If
        ' An empty name returns the startup folder with the fixed suffix, leaving out the found
        ' prefix.
        If s = "" Then
            Return Application.StartupPath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25294)
        End If
        Return Application.StartupPath() & sPrefix & s & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25294)
    End Function

    Public Shared Sub StartToolForFile(ByVal f As String)
        Try
            ' A missing file is skipped without logging; only exceptions reach the log.
            If FileExists(f) Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
                Dim psi As ProcessStartInfo = New ProcessStartInfo(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25300))
                ' With UseShellExecute False the fixed executable is started directly, and f is
                ' appended after the fixed argument text.
                psi.UseShellExecute = False
                psi.Arguments = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25320) & f
                Process.Start(psi)
            End If
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25340) & f, ex)
        End Try
    End Sub

    Public Shared Sub OpenFileIfExists(ByVal f As String)
        Try
            ' Unlike OpenWithDefaultApp, which logs the failed start, a missing file here is
            ' ignored silently.
            If FileExists(f) Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
                Process.Start(f)
            End If
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25378) & f, ex)
        End Try
    End Sub

    Public Shared Sub OpenAndLog(ByVal f As String)
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG()
        Try
            ' The log entry is written before Process.Start, so it appears even when the start
            ' fails and the catch logs the error as well.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25434) & f, False)
            Process.Start(f)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25472), ex)
        End Try
    End Sub

    Public Shared Function GetStartupSubPath() As String
        Dim p As String = Application.StartupPath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25528)
        ' The result of EnsurePathDirExists is ignored, so the path is returned even if its
        ' directory could not be created.
        EnsurePathDirExists(p)
        Return p
    End Function

    Public Shared Function GetBaseSubFile(ByVal s As String) As String
        ' Same pattern as GetStartupSubPath, but rooted at GetBasePath with the caller's name
        ' appended after a fixed subfolder text.
        Dim p As String = GetBasePath() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(25564) & s
        EnsurePathDirExists(p)
        Return p
    End Function

#End Region
End Class
End Namespace
