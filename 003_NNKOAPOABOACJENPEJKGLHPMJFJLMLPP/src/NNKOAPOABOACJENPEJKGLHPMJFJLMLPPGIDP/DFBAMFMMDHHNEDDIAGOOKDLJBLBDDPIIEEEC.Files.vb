' Globals of the files area.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' Date and time as text for file names (saves, screenshots, videos); withMilliseconds adds the thousandths.
    Public Function KECBEECODLKKHHMMDMIDEKNAOMFGCGKKOABF(ByVal time As DateTime, ByVal withMilliseconds As Boolean) As String
        Return time.ToString(If(withMilliseconds, "yyyy-MM-dd_HH-mm-ss-fff", "yyyy-MM-dd_HH-mm-ss"), Globalization.CultureInfo.InvariantCulture)
    End Function

    ' Splits typed text such as "12.5 km" or "-3e8 m/s" into its number ("12.5") and the rest, the unit ("km").
    Public Sub OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(ByVal text As String, ByRef numberText As String, ByRef unitText As String)
        Dim t As String = If(text, "").Trim()
        Dim i As Integer = 0
        Do While i < t.Length
            Dim c As Char = t(i)
            If Char.IsDigit(c) OrElse c = "."c OrElse c = ","c OrElse ((c = "-"c OrElse c = "+"c) AndAlso (i = 0 OrElse Char.ToLower(t(i - 1)) = "e"c)) Then
                i += 1
            ElseIf Char.ToLower(c) = "e"c AndAlso i > 0 AndAlso i + 1 < t.Length AndAlso (Char.IsDigit(t(i + 1)) OrElse ((t(i + 1) = "-"c OrElse t(i + 1) = "+"c) AndAlso i + 2 < t.Length AndAlso Char.IsDigit(t(i + 2)))) Then
                i += 1
            Else
                Exit Do
            End If
        Loop
        numberText = t.Substring(0, i)
        unitText = t.Substring(i).Trim()
    End Sub

    ' Takes a power-of-ten multiplier written before the unit ("x10^5 km", "*10^-3 m") off the unit text and returns it as factor (1 when there is none).
    Public Sub HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(ByVal unitText As String, ByRef factor As Double, ByRef unitOut As String)
        Dim u As String = If(unitText, "").Trim()
        factor = 1
        Dim m = System.Text.RegularExpressions.Regex.Match(u, "^[x*]\s*10\s*\^\s*([+-]?\d+)\s*", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If m.Success Then
            factor = 10 ^ CInt(m.Groups(1).Value)
            u = u.Substring(m.Length)
        End If
        unitOut = u.Trim()
    End Sub

    ' Reads a number; both "." and a lone "," count as the decimal mark, other "," and spaces are group marks. Text that is no number gives 0.
    ' Format 1 reads the text in the current culture instead.
    Public Function GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(ByVal numberText As String, ByVal format As Integer) As Double
        Dim t As String = If(numberText, "").Trim().Replace(" ", "")
        Dim v As Double
        If format = 1 AndAlso Double.TryParse(t, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, v) Then Return v
        If t.Contains(",") AndAlso Not t.Contains(".") AndAlso t.IndexOf(","c) = t.LastIndexOf(","c) Then t = t.Replace(",", ".") Else t = t.Replace(",", "")
        If Double.TryParse(t, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Return v
        Return 0
    End Function

    ' A plain number without unit.
    Public Function AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(ByVal text As String) As Double
        Return GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(text, 0)
    End Function

    ' History of logged lines and saved simulations, listed by the saved-simulation window.
    Public HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA As New History

    Public Class History
        Public Class Entry
            Public ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC As String
            Public Frame As Integer
            Public MGINMDKBICINJHDEGNLEDGGKAFONFNDOBKAO As GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG
        End Class
        Public EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA As New List(Of Entry)
        Private changes As Double

        Public Sub IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ByVal text As String, ByVal frame As Integer, ByVal kind As GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG)
            EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Add(New Entry With {.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC = text, .Frame = frame, .MGINMDKBICINJHDEGNLEDGGKAFONFNDOBKAO = kind})
            changes += 1
        End Sub

        ' Grows with every entry, so a list shown earlier knows it is out of date.
        Public Function FEFAOIGFJCHJEEENNMDFALLJJNNKGLBIPGNM() As Double
            Return changes
        End Function
    End Class
End Module

' Kind of a history entry: log lines (first or repeated) and saved simulations or snapshots.
Public Enum GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG
    vis
    visRepeatedLine
    Simulation
    Snapshot
End Enum
End Namespace
