' Converts a distance written as text, a number with an optional unit name, into metres.
' DistanceFromText splits the text, lets GetUnitScale adjust the unit and supply a multiplier, and
' parses the number. It then applies either a metric prefix factor or a named unit factor, some
' built from the constants declared here. Unknown units are written to DebugLog and NaN results go
' to Errors, so both module fields must be assigned before those paths run.
Namespace UniverseSandbox
Partial Public Module Misc
    Public Const AU As Double = 1.49597870691E+11 ' AU in meters
    Public Const LightYear As Double = 9.46073047258E+15 ' LY metres
    Public Const Parsec As Double = 3.0856802499999996E+16 ' pc metres
    ''' <summary>
    ''' Equals 50,000 times LightYear; the "mag" units below use twice this, 100,000 light years.
    ''' </summary>
    Public Const MilkyWay As Double = 4.73036523629E+20 ' Milky Way in meters
    Public Errors As ErrorReporter
    Public DebugLog As DebugConsole


    Public Function DistanceFromText(ByVal text As String, Optional format As Integer = 0) As Double
        'Handles conversions of distance
        Dim number As String = ""
        Dim unit As String = ""
        Dim result As Double = 0
        SplitNumberAndUnit(text, number, unit)
        Dim scale As Double

        ' unit is passed as both input and output, so GetUnitScale may replace it before the
        ' branches below read it.
        GetUnitScale(unit, scale, unit)

        ' answer already includes scale; each branch below applies one more factor, or returns
        ' answer unchanged for metres and unknown units.
        Dim answer As Double = ParseNumber(number, format) * scale


        ' Any two-character unit ending in m, such as "km" or "cm", is resolved here by its first
        ' letter as a metric prefix, so the Select below only sees other forms.
        If unit.Length = 2 And unit.EndsWith("m") Then
            result = answer * MetricPrefixFactor(unit.Substring(0, 1))
        ElseIf unit.EndsWith("nm") Then
            result = answer * MetricPrefixFactor(unit.TrimEnd("m"c))
        ElseIf unit.EndsWith("Nm") Then
            result = answer * MetricPrefixFactor(unit.TrimEnd("m"c))
        Else

            ' Matching is case-insensitive, so "AU" and "Au" both reach the au case.
            Select Case unit.ToLower

                Case "meters", "meter", "m", "metres"
                    result = answer

                ' A bare number is read as kilometres.
                Case "", "kilometers", "kilometer", "km"
                    result = answer * 1000

                Case "miles", "mile"
                    result = answer * 1609.344

                Case "sun", "sol", "solarradii"
                    result = answer * 1392000000

                Case "mercury"
                    result = answer * 139822000

                Case "saturn"
                    result = answer * 12742020

                Case "au"
                    result = answer * AU

                Case "mag", "magrodii", "milkywayradii", "milkywayradius"
                    result = answer * MilkyWay * 2

                Case "ly", "lightyear", "lightyears"
                    result = answer * LightYear

                Case "pc", "parsec", "parsecs"
                    result = answer * Parsec

                Case "kpc"
                    result = answer * Parsec * 1000

                Case "mpc"
                    result = answer * Parsec * 1000000

                Case "kly"
                    result = answer * LightYear * 1000

                Case "mly"
                    result = answer * LightYear * 1000000

                Case "thou", "th", "thousandth"
                    result = answer * 0.001

                Case "centimeter", "centimeters", "cm"
                    result = answer * 0.01

                Case "um", "μm", "micrometer"
                    result = answer * 0.000001

                Case "nanometer", "nanometers", "nm"
                    result = answer * 0.000000001

                Case "picometer", "picometre", "picometers"
                    result = answer * 0.000000000001

                Case "attometer", "attometre", "attometers", "attometres"
                    result = UnitMath.FromAttometers(answer)

                ' An unrecognised unit is logged, and the scaled number is returned as if it were
                ' metres.
                Case Else
                    DebugLog.AddLine("Unknown units for distances: " + unit)
                    result = answer
            End Select
        End If


        ' A NaN result becomes 0 and is reported with the original text; infinities are returned
        ' unchanged.
        If Double.IsNaN(result) Then
            result = 0
            Errors.ReportError("Tried an invalid calulation conversionFromText('" & text & "')", Nothing)
        End If


        Return result


    End Function



End Module
End Namespace
