' Turns text made of a number and an optional unit into doubles, and reformats such text for
' display; it also holds small numeric helpers for clamping, interpolation and range remapping.
' Each parsing function takes the same path: SplitNumberAndUnit separates the number text from the
' unit text, ParseUnitPrefix strips a multiplier prefix from the unit and returns its factor, and
' ParseNumber reads the number. A Select Case on the lowercased remaining unit then picks the
' conversion. Unknown units are written to the shared Logger, and a NaN result is returned as 0.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module Common

    ''' <summary>
    ''' Scale factor for the solar-mass unit group in Evaluate_Numeric, applied before that value
    ''' goes through the kilogram conversion.
    ''' </summary>
    Public Const SolarMass As Double = 1.9891000000000002E+30
    ''' <summary>
    ''' Receives the unknown-unit messages from Evaluate_Numeric and Evaluate_Distance. It is not
    ''' created here, so it must be assigned before those functions meet an unknown unit, or the
    ''' call fails on Nothing.
    ''' </summary>
    Public Logger As DebugLog

    ''' <summary>
    ''' Converts to internal units. With no unit, the value goes through Units.ToInternal. One unit
    ''' group is returned unchanged. Three groups are returned as the result of FromUnitB, FromUnitC
    ''' or FromUnitD, and the rest go through a Units conversion followed by ToInternal. An unknown
    ''' unit is logged and treated like no unit.
    ''' </summary>
    Public Function Evaluate_Numeric(ByVal exp As String) As Double
        Dim val As Double
        Dim re As Double
        Dim result As Double

        Dim s_a As String = ""
        Dim s_b As String = ""
        SplitNumberAndUnit(exp, s_a, s_b)
        ' s_b is overwritten with the unit minus its prefix, so the Select below never sees the
        ' prefix; for example, a prefix factor of 1000 with number 2 gives re = 2000.
        ParseUnitPrefix(s_b, val, s_b)
        re = ParseNumber(s_a, 0) * val

        Select Case s_b.ToLower
            Case ""
                result = Units.ToInternal(re)
            Case Protection.StringTable.Text(46094), Protection.StringTable.Text(46108), Protection.StringTable.Text(46124)
                result = re
            Case Protection.StringTable.Text(46130), Protection.StringTable.Text(46148), Protection.StringTable.Text(46168)
                result = Units.FromUnitB(re)
            Case Protection.StringTable.Text(46174), Protection.StringTable.Text(46184), Protection.StringTable.Text(46196), Protection.StringTable.Text(46202)
                ' The value is in solar masses; for example, 2 becomes 2 × 1.9891E+30 ≈ 3.9782E+30
                ' kilograms before the kilogram conversion.
                result = Units.ToInternal(Units.FromKilograms(re * SolarMass))
            Case Protection.StringTable.Text(46216), Protection.StringTable.Text(46238), Protection.StringTable.Text(46246), Protection.StringTable.Text(46260), Protection.StringTable.Text(46272), Protection.StringTable.Text(46282)
                result = Units.FromUnitC(re)
            Case Protection.StringTable.Text(46306), Protection.StringTable.Text(46318), Protection.StringTable.Text(46332)
                result = Units.FromUnitD(re)
            Case Protection.StringTable.Text(46338), Protection.StringTable.Text(46346)
                result = Units.ToInternal(Units.FromKilograms(re))
            Case Protection.StringTable.Text(46352), Protection.StringTable.Text(46358), Protection.StringTable.Text(46372)
                result = Units.ToInternal(Units.FromUnitE(re))
            Case Protection.StringTable.Text(46384), Protection.StringTable.Text(46392), Protection.StringTable.Text(46416)
                result = Units.ToInternal(Units.FromUnitF(re))
            Case Else
                Logger.WriteLine(Protection.StringTable.Text(46438) & s_b)
                result = Units.ToInternal(re)
        End Select

        ' This is the only return path, so callers never receive NaN; infinities still pass
        ' through.
        If Double.IsNaN(result) Then
            result = 0.0
        End If
        Return result
    End Function


    ''' <summary>
    ''' Leaves the number text as written instead of parsing it, passing it through ordered
    ''' replacements. It replaces only the last occurrence of one marker, then appends a separator
    ''' and the unit text, whose prefix is kept because ParseUnitPrefix is not called.
    ''' </summary>
    Public Function Evaluate_String(ByVal exp As String) As String
        Dim re As String, s_a As String, s_b As String
        Dim val As Double

        s_a = "" : s_b = ""
        val = 0
        Dim pos As Integer
        SplitNumberAndUnit(exp, s_a, s_b)
        re = s_a

        ' The replacements run in sequence, so each one sees the output of the ones before it.
        re = re.Replace(Protection.StringTable.Text(46486), Protection.StringTable.Text(46492))
        re = re.Replace(Protection.StringTable.Text(46498), Protection.StringTable.Text(46504))
        re = re.Replace(Protection.StringTable.Text(46510), Protection.StringTable.Text(46516))
        re = re.Replace(Protection.StringTable.Text(46522), Protection.StringTable.Text(46528))
        re = re.Replace(Protection.StringTable.Text(46534), Protection.StringTable.Text(46540))

        re = re.Replace(Protection.StringTable.Text(46546), Protection.StringTable.Text(46552))
        re = re.Replace(Protection.StringTable.Text(46558), Protection.StringTable.Text(46564))
        re = re.Replace(Protection.StringTable.Text(46570), Protection.StringTable.Text(46576))
        re = re.Replace(Protection.StringTable.Text(46582), Protection.StringTable.Text(46588))

        Dim re_a, re_b As String
        ' Earlier occurrences of the marker stay as they are.
        pos = re.LastIndexOf(Protection.StringTable.Text(46594))
        If pos < 0 Then
            re_a = re
        Else
            re_a = re.Substring(0, pos) & Protection.StringTable.Text(46600)
            ' The tail is copied only when the marker is not the last character; for example, with
            ' pos = 3 in a six-character string, characters 4 and 5 are appended.
            If re.Length - 1 > pos Then
                re_a += re.Substring(pos + 1, re.Length - pos - 1)
            End If
        End If
        re_b = re_a & Protection.StringTable.Text(46606) & s_b
        Return re_b
    End Function

    ''' <summary>
    ''' Parses the same way as Evaluate_Numeric but returns number times prefix factor with no unit
    ''' conversion, since both branches assign re; nothing is logged, so Logger is not needed here.
    ''' </summary>
    Public Function GetFirstNumber(ByVal exp As String) As Double
        Dim val As Double
        Dim re As Double

        Dim s_a As String = ""
        Dim s_b As String = ""
        GetFirstNumber = 0
        SplitNumberAndUnit(exp, s_a, s_b)
        ParseUnitPrefix(s_b, val, s_b)
        re = ParseNumber(s_a, 0) * val

        Select Case s_b.ToLower
            Case ""
                GetFirstNumber = re
            Case Else
                GetFirstNumber = re
        End Select

        If Double.IsNaN(GetFirstNumber) Then
            GetFirstNumber = 0.0
        End If
        Return GetFirstNumber
    End Function

    ''' <summary>
    ''' Math.Min is applied last, so when min exceeds max the result is max; for example, Clamp(5,
    ''' 10, 3) gives Max(5, 10) = 10, then Min(10, 3) = 3.
    ''' </summary>
    Public Function Clamp(ByVal i As Integer, ByVal min As Integer, ByVal max As Integer, Optional ByVal original As Integer = 0) As Integer
        If i = Double.NaN Then
            i = original
        End If
        Return Math.Min(Math.Max(i, min), max)
    End Function

    ''' <summary>
    ''' A NaN input is replaced by original, which is itself bounded; for example, Clamp(NaN, 0, 1,
    ''' 5) returns 1.
    ''' </summary>
    Public Function Clamp(ByVal i As Double, ByVal min As Double, ByVal max As Double, Optional ByVal original As Double = 0) As Double
        If Double.IsNaN(i) Then
            i = original
        End If
        Return Math.Min(Math.Max(i, min), max)
    End Function

    ''' <summary>
    ''' There is no NaN substitution, and Math.Max and Math.Min propagate NaN, so a NaN input comes
    ''' back as NaN.
    ''' </summary>
    Public Function Clamp(ByVal i As Single, ByVal min As Single, ByVal max As Single) As Single
        Return Math.Min(Math.Max(i, min), max)
    End Function

    Public Function GetFirstInteger(ByVal exp As String) As Integer
        ' CInt rounds half to even before Abs, so "-2.5" gives -2 and then 2; a number outside the
        ' Integer range makes CInt throw OverflowException.
        Dim result As Integer = Math.Abs(CInt(GetFirstNumber(exp)))
        Return result
    End Function

    ''' <summary>
    ''' No unit or either of two listed units keeps the value; three other units divide by 1000, so
    ''' 2500 becomes 2.5. An unknown unit is logged and kept as is.
    ''' </summary>
    Public Function Evaluate_Distance(ByVal exp As String) As Double
        Dim val As Double
        Dim re As Double
        Dim result As Double

        Dim s_a As String = ""
        Dim s_b As String = ""
        result = 0
        SplitNumberAndUnit(exp, s_a, s_b)
        ParseUnitPrefix(s_b, val, s_b)
        re = ParseNumber(s_a, 0) * val

        Select Case s_b.ToLower
            Case "", Protection.StringTable.Text(46612), Protection.StringTable.Text(46618)
                result = re
            Case Protection.StringTable.Text(46634), Protection.StringTable.Text(46640), Protection.StringTable.Text(46648)
                result = re / 1000
            Case Else
                Logger.WriteLine(Protection.StringTable.Text(46664) & s_b)
                result = re
        End Select

        If Double.IsNaN(result) Then
            result = 0.0
        End If
        Return result
    End Function

    ''' <summary>
    ''' fraction is not limited, so values outside 0 to 1 extrapolate; Lerp(10, 20, 0.25) = 12.5.
    ''' </summary>
    Public Function Lerp(ByVal v1 As System.Single, ByVal v2 As System.Single, ByVal fraction As Single) As Single
        Dim r As Single = v1 * (1 - fraction) + v2 * fraction
        Return r
    End Function
    ''' <summary>
    ''' Clamps Value into FromMin..FromMax, normalizes it to 0..1 and maps it onto the target range,
    ''' counting down from ToMin when ToMax &lt; ToMin; for example, 5 in 0..10 mapped to 100..0
    ''' gives 100 − 100 × 0.5 = 50.
    ''' </summary>
    Public Function Rescale(ByVal Value As Double, ByVal FromMin As Double, ByVal FromMax As Double, ByVal ToMin As Double, ByVal ToMax As Double) As Double
        Dim AdjValue As Double
        Dim normalized As Single
        Dim remapped As Single
        AdjValue = Value
        'Should we visibly clamp it, in which case this function would be kind of pointless?
        If AdjValue > FromMax Then AdjValue = FromMax
        If AdjValue < FromMin Then AdjValue = FromMin
        normalized = (AdjValue - FromMin) / (FromMax - FromMin)
        remapped = Remap(normalized, 0, 0.8, 1, 1)
        remapped = Remap(remapped, 0, 0.8, 1, 1)
        remapped = normalized
        If ToMax > ToMin Then
            Return (remapped * (ToMax - ToMin)) + ToMin
        Else
            Return ToMin - ((ToMin - ToMax) * remapped)
        End If
    End Function

    ''' <summary>
    ''' Maps a to y and b to x after sorting a and b, so the input range can be given in either
    ''' order; for example, v = 3, a = 0, b = 4, y = 10, x = 2 gives 10 − 8 × 0.75 = 4.
    ''' </summary>
    Public Function RescaleClamped(ByVal v As Double, ByVal a As Double, ByVal b As Double, ByVal y As Double, ByVal x As Double) As Double
        If a > b Then MathUtil.Swap(a, b)
        If v > b Then v = b
        If v < a Then v = a
        ' An empty input range returns y and avoids dividing by zero below.
        If a = b Then Return y

        If x > y Then
            Return ((v - a) / (b - a)) * (x - y) + y
        Else
            Return y - ((y - x) * ((v - a) / (b - a)))
        End If
    End Function
End Module
End Namespace
