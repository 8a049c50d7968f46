' Helpers that turn numbers, dates, version strings and module-level state into display text, plus
' standalone checks for email syntax and the OS name. Most numeric formatters pass their value to
' KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH with a precision argument of 3, or to
' HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB with 0, and then append a unit suffix or degree sign. AU,
' GetCurrentTime3Label and GetDMSAlt read the shared public fields of this module, so they reflect
' whatever was last assigned there. The file-time and OS-name lookups pass any exception to
' JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA, and the function then
' returns its type's default value.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ''' <summary>
    ''' Standard gravity in m/s²; Mass divides by it.
    ''' </summary>
    Public Const LGJIOEAPAPJKCHKJKPJOPBMJBGFFEIKGCMPK As Double = 9.80665
    Public Const CPHCGLDIADECPIFFCNJANKPDOFKJMJIMCPJI As Double = 398594343996000.0#
    ''' <summary>
    ''' Offset added to a Kelvin value to get Celsius, used by KelvinToCelsius.
    ''' </summary>
    Public Const GKGIFMKACPGGNAEDIAKAOPDDHIADMOHNIIKC As Double = -273.15
    ''' <summary>
    ''' Shared state whose DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG member is formatted by both AU and
    ''' GetCurrentTime3Label.
    ''' </summary>
    Public IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
    ''' <summary>
    ''' Shared state read by GetDMSAlt through its POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG member.
    ''' </summary>
    Public NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH As EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC

    ''' <summary>
    ''' Greedy loop: each pass subtracts the largest step the remaining value reaches and appends
    ''' that step's piece, so 1994 takes the steps 1000, 900, 90 and 4; zero returns the empty start
    ''' value.
    ''' </summary>
    Public Function ToRoman(ByVal value As UShort) As String
        ToRoman = ""
        While value > 0
            Select Case value
                Case Is >= 1000
                    ToRoman &= ""
                    value -= 1000
                Case Is >= 900
                    ToRoman &= ""
                    value -= 900
                Case Is >= 500
                    ToRoman &= ""
                    value -= 500
                Case Is >= 400
                    ToRoman &= ""
                    value -= 400
                Case Is >= 100
                    ToRoman &= ""
                    value -= 100
                Case Is >= 90
                    ToRoman &= ""
                    value -= 90
                Case Is >= 50
                    ToRoman &= ""
                    value -= 50
                Case Is >= 40
                    ToRoman &= ""
                    value -= 40
                Case Is >= 10
                    ToRoman &= ""
                    value -= 10
                Case 9
                    ToRoman &= ""
                    value -= 9
                Case 5 To 8
                    ToRoman &= ""
                    value -= 5
                Case 4
                    ToRoman &= ""
                    value -= 4
                Case 1 To 3
                    ToRoman &= ""
                    value -= 1
            End Select
        End While
    End Function
    ''' <summary>
    ''' Reads the executable's last-write time, not its creation time; on an exception it logs the
    ''' error and returns the default Date.
    ''' </summary>
    Public Function GetFileCreationTime() As Date
        Try
            Dim k As New IO.FileInfo(Application.ExecutablePath)

            GetFileCreationTime = k.LastWriteTime
        Catch ex As Exception
            JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("File Time Error", ex)
        End Try
    End Function
    Public Function BuildNumToDate(ByVal s As String) As Double
        Dim nums As Array

        Dim dBuild As Double

        If s Is Nothing Then
            s = ""
        End If
        nums = s.Split(".")

        If nums.GetUpperBound(0) < 3 Then Return 0

        ' Parts are converted from strings by late binding, so a non-numeric part throws here
        ' instead of returning 0.
        dBuild = (nums(0) * 1000000000000) + (nums(1) * 100000000) + (nums(2) * 10000) + nums(3)

        Return dBuild
    End Function
    Public Function OSName() As String
        Try
            Dim major, minor, revision As Integer

            major = System.Environment.OSVersion.Version.Major
            minor = System.Environment.OSVersion.Version.Minor
            revision = System.Environment.OSVersion.Version.MinorRevision

            ' Mapping by major.minor: 6.0 gives Vista, 6.1 gives 7, any other 6.x gives Vista, 5.0
            ' gives Vista, any other 5.x gives 7, and every other major gives 7.
            Select Case major
                Case 5
                    Select Case minor
                        Case 0
                            Return "Windows Vista"
                        Case 1
                            Return "Windows 7"
                        Case Else
                            Return "Windows 7"
                    End Select
                Case 6
                    Select Case minor
                        Case 0
                            Return "Windows Vista"
                        Case 1
                            Return "Windows 7"
                        Case Else
                            Return "Windows Vista"
                    End Select
                Case Else
                    Return "Windows 7"
            End Select

        Catch ex As Exception
            JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("OSName Error", ex)
        End Try
    End Function
    ''' <summary>
    ''' Local part is either a dot-separated atom run or a quoted string with escapes and folded
    ''' whitespace; domain labels may hold hyphens, dots, underscores and tildes inside, the last
    ''' label must start and end with a letter or non-ASCII character, and one trailing dot is
    ''' allowed.
    ''' </summary>
    Public Function IsValidEmail(ByVal email As String) As Boolean
        Dim re As System.Text.RegularExpressions.Regex
        Dim strRegex As String = "^" &
                   "((([a-z]|\d|[!#\$%&'\*\+\-\/=\?\^_`{\|}~]|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])+" &
                   "(\.([a-z]|\d|[!#\$%&'\*\+\-\/=\?\^_`{\|}~]|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])+)*)|" &
                   "((\x22)((((\x20|\x09)*(\x0d\x0a))?(\x20|\x09)+)?" &
                   "(([\x01-\x08\x0b\x0c\x0e-\x1f\x7f]|\x21|[\x23-\x5b]|[\x5d-\x7e]|" &
                   "[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])|" &
                   "(\\([\x01-\x09\x0b\x0c\x0d-\x7f]|" &
                   "[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF]))))*" &
                   "(((\x20|\x09)*(\x0d\x0a))?(\x20|\x09)+)?(\x22)))@" &
                   "((([a-z]|\d|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])|" &
                   "(([a-z]|\d|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])" &
                   "([a-z]|\d|-|\.|_|~|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])*" &
                   "([a-z]|\d|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])))\.)+(([a-z]|" &
                   "[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])|(([a-z]|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])" &
                   "([a-z]|\d|-|\.|_|~|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])*([a-z]|[\u00A0-\uD7FF\uF900-\uFDCF\uFDF0-\uFFEF])))\.?$"

        ' IgnoreCase lets [a-z] match capitals. Because IgnorePatternWhitespace drops literal
        ' spaces, the pattern writes spaces as \x20.
        re = New System.Text.RegularExpressions.Regex(strRegex, System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace)

        Dim isMatch As Boolean = False
        ' Null and empty input return False without running the regex.
        If String.IsNullOrEmpty(email) Then
            isMatch = False
        Else
            isMatch = re.IsMatch(email)
        End If

        Return isMatch
    End Function
    Public Function TV3DMatrix() As String
        TV3DMatrix = "TV_3DMATRIX_IDENTITY"
    End Function
    Function FullDate(ByVal dte As DateTime, Optional ByVal hMs As Boolean = False) As String
        ' The "0#" format pads month and day to two digits, e.g. month 3 becomes "03";
        ' milliseconds are appended only when hMs is True.
        FullDate = Format(dte.Year, "") & "" & Format(dte.Month, "0#") & "" & Format(dte.Day, "0#") & "" & Format(dte.Hour, "") & "" & Format(dte.Minute, "") & "" & Format(dte.Second, "") & If(hMs, "" & Format(dte.Millisecond, ""), "")
    End Function
    Function FullDateMMDD(ByVal dte As DateTime, Optional ByVal hMs As Boolean = False) As String
        ' Builds the same expression as FullDate, so both return identical text for the same
        ' arguments.
        FullDateMMDD = Format(dte.Year, "") & "" & Format(dte.Month, "0#") & "" & Format(dte.Day, "0#") & "" & Format(dte.Hour, "") & "" & Format(dte.Minute, "") & "" & Format(dte.Second, "") & If(hMs, "" & Format(dte.Millisecond, ""), "")
    End Function
    Public Function GetDMS(ByVal angle As Double) As String
        Dim a As Double = angle

        ' Appends the degree sign, ChrW(176), to the value formatted with precision 3.
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(angle, 3) & ChrW(176)

    End Function
    Public Function GetDMSAlt() As String
        ' Formats the value from NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH with precision 0 and a metre
        ' suffix.
        Return HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), 0) & "m"
    End Function
    Public Function GetDMSLat(ByVal angle As Double) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(angle, 3) & ChrW(176)
    End Function
    Function KelvinToCelsius(ByVal dKelvin As Double) As String
        ' Adds -273.15 before formatting, so 300 K becomes 26.85 and then gets a degree sign.
        KelvinToCelsius = KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(dKelvin + GKGIFMKACPGGNAEDIAKAOPDDHIADMOHNIIKC, 3) & ChrW(176)
    End Function
    Public Function AU() As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG, 3)
    End Function
    Function GetCurrentTime3Label() As String
        ' Uses the same field as AU, formatted through HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB with
        ' precision 0 after a fixed label.
        GetCurrentTime3Label = "Time Scale: " & HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG, 0)
    End Function
    Public Function GetAstronomicalUnit() As String
        ' Divides BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG by the
        ' module constant CPHCGLDIADECPIFFCNJANKPDOFKJMJIMCPJI before formatting.
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG / CPHCGLDIADECPIFFCNJANKPDOFKJMJIMCPJI, 3)
    End Function
    Public Function Mass(ByVal d As Double) As String
        ' Divides by standard gravity first, so 98.0665 becomes 10, then appends the "e24kg"
        ' suffix.
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(d / LGJIOEAPAPJKCHKJKPJOPBMJBGFFEIKGCMPK, 3) & "e24kg"
    End Function
    Public Function Trunc(ByVal d As Double) As String
        ' Fix rounds toward zero, so -2.5 gives "-2", not "-3".
        Return CStr(Fix(d))
    End Function
    Public Function SigFig(ByVal d As Double, ByVal si As Integer) As String
        ' Passes the caller's precision straight through instead of the fixed 3 used elsewhere.
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(d, si)
    End Function
    Public Function SolMass(ByVal d As Double) As String
        Dim x As Double = d
        ' Formats with precision 3 and appends a "km" suffix.
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(d, 3) & "km"
    End Function
End Module
End Namespace
