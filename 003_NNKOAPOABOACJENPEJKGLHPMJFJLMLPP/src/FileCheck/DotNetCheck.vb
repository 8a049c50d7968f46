Imports System.Collections.ObjectModel
Imports Microsoft.Win32

Namespace FileCheck
''' <summary>
''' This class contains a method to check if .NET 4 (for example) is
''' installed on the machine.
''' </summary>
Class DotNetCheck

    Public Shared Function IsDotNet4Installed() As Boolean
        Try
            Dim pchKey As String = ""
            Dim ntkVersion1 As New Version(0, 0, 0, 0)
            Dim ntkVersion2 As New Version(4, 0, 30319)

            ' Registry access errors raised while listing versions land in the Catch below, which
            ' reports them and returns False.
            For Each ntkVersion As Version In GetVersions()
                ' Version comparison treats a missing revision as lower than any set one, so
                ' 4.0.30319 itself and 4.0.30319.1 both pass this check.
                If ntkVersion >= ntkVersion2 Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            ErrorHandling.ErrorReporter.ReportError(1438, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    '''     Reads the highest installed version of .NET Framework, if one is installed on the computer.
    ''' </summary>
    ''' <returns>A string representing the label of the highest .NET Framework version installed.
    '''     Returns an error text if this method failed to access the Registry.</returns>
    Public Shared Function GetLatestVersion() As String
        Try
            Dim pchKey As String = ""
            Dim ntkVersion1 As New Version(0, 0, 0, 0)

            For Each ntkVersion As Version In GetVersions()
                If ntkVersion > ntkVersion1 Then
                    ntkVersion1 = ntkVersion
                End If
            Next

            Return GetVersionLabel(ntkVersion1)
        Catch ex As Exception
            ErrorHandling.ErrorReporter.ReportError(1490, ex)
            Return "Error occured while retrieving .NET"
        End Try
    End Function

    ''' <summary>
    '''     Reads the versions of .NET Framework installed on the computer.
    ''' </summary>
    ''' <returns>A string representing the versions of .NET Framework installed, each followed by an EOL;
    '''     empty string if none is found. Returns an error text if this method failed to access the Registry.</returns>
    Public Shared Function GetInstalledVersions() As String
        Try
            Dim pchKey As String = ""

            For Each ntkVersion As Version In GetVersions()
                ' Every label, the last included, ends with a newline; no versions gives an empty
                ' string.
                pchKey = pchKey & GetVersionLabel(ntkVersion) & Environment.NewLine
            Next

            Return pchKey
        Catch ex As Exception
            ErrorHandling.ErrorReporter.ReportError(1574, ex)
            Return "Error occured while retrieving .NET"
        End Try
    End Function


    ''' <summary>
    '''     Turns a .NET Framework version number into its release label.
    ''' </summary>
    ''' <returns>A string representing the version label (such as "4.0", "4.5" or others) found from the number supplied;
    '''     the number itself if it is not known.</returns>
    ''' <remarks>Example: if a = "4.0.30319", returns a string "4.0".</remarks>
    Public Shared Function GetVersionLabel(ByVal a As Version) As String

        ' Equality needs all four parts to match, and a three-part version has an undefined
        ' revision, so 2.0.50727 and 2.0.50727.0 are different keys here.
        If a = New Version(1, 0, 2914, 0) Then
            Return "1.0"
        ElseIf a = New Version(1, 0, 3705, 0) Then
            Return "1.1"

        ElseIf a = New Version(1, 0, 3705, 209) Then
            Return "1.1 SP1"

        ElseIf a = New Version(1, 0, 3705, 288) Then
            Return "1.1"

        ElseIf a = New Version(1, 0, 3705, 6018) Then
            Return "1.1"

        ElseIf a = New Version(1, 1, 4322, 573) Then
            Return "1.1 SP1"

        ElseIf a = New Version(1, 1, 4322, 2032) Then
            Return "1.1 SP1"

        ElseIf a = New Version(1, 1, 4322, 2300) Then
            Return "1.1 SP1"

        ElseIf a = New Version(1, 1, 4322, 2310) Then
            Return "1.1 SP1"

        ElseIf a = New Version(1, 1, 4322, 2407) Then
            Return "1.1 SP1"

        ElseIf a = New Version(2, 0, 40607, 16) Then
            Return "2.0 RTM"

        ElseIf a = New Version(2, 0, 50215, 44) Then
            Return "2.0 Pre-Beta"

        ElseIf a = New Version(2, 0, 50727) Then
            Return "2.0 Beta"

        ElseIf a = New Version(2, 0, 50727, 42) Then
            Return "2.0 RTM"

        ElseIf a = New Version(2, 0, 50727, 312) Then
            Return "2.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 832) Then
            Return "2.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 1433) Then
            Return "2.0 SP2"

        ElseIf a = New Version(2, 0, 50727, 1434) Then
            Return "2.0 SP2"

        ElseIf a = New Version(2, 0, 50727, 3053) Then
            Return "3.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 3082) Then
            Return "3.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 3603) Then
            Return "2.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 3607) Then
            Return "2.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 4016) Then
            Return "2.0 SP1"
        ElseIf a = New Version(2, 0, 50727, 4918) Then
            Return "2.0 SP1"

        ElseIf a = New Version(2, 0, 50727, 4927) Then
            Return "2.0 SP1"

        ElseIf a = New Version(2, 2, 30729) Then
            Return "2.2"

        ElseIf a = New Version(3, 0, 4506, 30) Then
            Return "3.0 RTM"
        ElseIf a = New Version(3, 0, 4506, 26) Then
            Return "3.0 RTM"

        ElseIf a = New Version(3, 0, 4506, 590) Then
            Return "3.0 RTM"

        ElseIf a = New Version(3, 0, 4506, 648) Then
            Return "3.0 RTM"
        ElseIf a = New Version(3, 0, 4506, 2123) Then
            Return "3.0 RTM"

        ElseIf a = New Version(3, 0, 4506, 2254) Then
            Return "3.0 RTM"

        ElseIf a = New Version(3, 0, 4506, 2254) Then
            Return "3.0 SP1"


        ElseIf a = New Version(3, 0, 30729, 4926) Then
            Return "3.0 SP1"
        ElseIf a = New Version(3, 5, 20404, 0) Then
            Return "3.5 SP1"
        ElseIf a = New Version(3, 5, 20706, 1) Then
            Return "3.5 SP1"
        ElseIf a = New Version(3, 5, 21022, 8) Then
            Return "3.5 SP1"

        ElseIf a = New Version(3, 5, 30428, 1) Then
            Return "3.5 SP1"

        ElseIf a = New Version(3, 5, 30729, 1) Then
            Return "3.5 RTM"
        ElseIf a = New Version(3, 5, 30729, 4926) Then
            Return "3.5 SP1"

        ElseIf a = New Version(4, 0, 20506) Then
            Return "4.0 Debug Pack!!"


        ElseIf a = New Version(4, 0, 21006) Then
            Return "4.0 Pre-Beta!"

        ElseIf a = New Version(4, 0, 30128, 1) Then
            Return "4.5 Development PP1!"

        ElseIf a = New Version(4, 0, 30319) Then
            Return "4.0"

        ElseIf a = New Version(4, 0, 30319, 1) Then
            Return "4.5"
        Else
            ' Unknown numbers come back as written, for example 4.0.30319.2 gives "4.0.30319.2".
            Return a.ToString()
        End If
    End Function

    ''' <summary>
    ''' Returns a collection of .NET installations. Should contain values such as "4.0.30319.1"
    ''' </summary>
    ''' <returns>Collection of .NET installation versions. Empty list can be returned and should be manually checked</returns>
    Public Shared Function GetVersions() As Collection(Of Version)
        Dim pchKey As RegistryKey
        Dim ntkVersions As New Collection(Of Version)
        ' Opened read-only. If the key is missing, an empty collection is returned and callers
        ' treat that as nothing installed.
        pchKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP", False)

        If pchKey Is Nothing Then Return ntkVersions


        ' Each subkey name, such as "v4.0", is passed on as a fallback version string in case the
        ' key has no Version value.
        For Each pchVersion As String In pchKey.GetSubKeyNames()

            AddVersion(pchKey.OpenSubKey(pchVersion), pchVersion, ntkVersions)
            AddVersion(pchKey.OpenSubKey(pchVersion).OpenSubKey(""), pchVersion, ntkVersions)
            AddVersion(pchKey.OpenSubKey(pchVersion).OpenSubKey(""), pchVersion, ntkVersions)

        Next


        Return ntkVersions
    End Function


    Private Shared Sub AddVersion(ByVal a As RegistryKey, ByVal b As String, ByVal versions As Collection(Of Version))

        If a IsNot Nothing Then

            ' A missing Install value becomes an empty string, so only keys whose Install is
            ' exactly "1" are counted.
            Dim ntkInstall As String = Convert.ToString(a.GetValue("Install"))

            If ntkInstall = "1" Then
                Dim ntk As String = Convert.ToString(a.GetValue("Version"))
                If String.IsNullOrEmpty(ntk) Then
                    ' Strips the leading "v" so that "v2.0.50727" parses as 2.0.50727.
                    If b.StartsWith("v") Then
                        ntk = b.Substring(1)
                    Else
                        ntk = b
                    End If
                End If
                ' A key name that is not a valid version string throws here. GetVersions does not
                ' catch it, so the exception reaches the caller's Try block.
                Dim ntkVersion As New Version(ntk)

                ' Version compares by value, so a version reached through more than one key, or
                ' read more than once, is stored only once.
                If Not versions.Contains(ntkVersion) Then
                    versions.Add(ntkVersion)
                End If
            End If
        End If
    End Sub
End Class
End Namespace
