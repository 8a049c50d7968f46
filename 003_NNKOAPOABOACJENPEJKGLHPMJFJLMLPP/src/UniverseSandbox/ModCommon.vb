' Provides shared helpers for parsing the program's text settings and producing random numbers.
' GetParameter pulls one key's value out of a semicolon-separated list of key=value items.
' SplitValueUnit and GetUnitPrefix break a measurement into its number, unit text and prefix
' multiplier. ParseRandomValue reads a base number and an optional spread, and resolves them
' through the Rnd-based helpers RandomRange and RandomSpread. These helpers all share the global
' Rnd generator, and every malformed-input path writes to AppLog, so AppLog must be assigned
' before any of these paths can run.
Namespace UniverseSandbox
Partial Public Module ModCommon
    ''' <summary>
    ''' This is the shared log that receives every parse complaint in this module; if it is still
    ''' Nothing, each logging path throws NullReferenceException instead of recovering.
    ''' </summary>
    Public AppLog As ErrorLog

    ''' <summary>
    ''' Matches keys case-insensitively with surrounding spaces ignored. Only an item with exactly
    ''' one "=" can yield a value, and the first such match returns. Empty input or no match returns
    ''' "". For example, "a=1;b=2,3" with key "B" and index 1 gives "3", provided the value contains
    ''' none of the looked-up marker strings. An index below zero returns the whole filtered value.
    ''' </summary>
    Public Function GetParameter(ByVal parameters As String, ByVal key As String, ByVal index As Integer) As String
        Dim items As Array
        Dim result As String
        Dim i As Integer
        ' This flag starts False on every call, because VB initialises locals. Either of the two
        ' looked-up strings tested below flips it, and those toggle strings are dropped from the
        ' result rather than copied.
        Dim inQuotes As Boolean
        Dim value As String
        Dim c As Integer
        Dim pair As Array
        Dim item As String
        Dim parts As Array
        If parameters <> "" Then
            items = parameters.Split(";"c)
            For i = 0 To items.GetUpperBound(0)
                If items(i) <> "" Then
                    ' The split uses every "=", so a value containing "=" produces more than two
                    ' pieces and is rejected below.
                    pair = items(i).ToString.Split("="c)
                    If pair(0).ToString.ToLower.Trim(" "c) = key.ToLower.Trim(" "c) Then
                        If pair.GetUpperBound(0) = 1 Then
                            value = pair(1).ToString.Trim(" "c)
                            result = ""
                            ' Copies the value one character at a time. While the flag is set, one
                            ' looked-up string is swapped for another; every other character is
                            ' copied as-is.
                            For c = 0 To value.Length - 1
                                If value.Substring(c, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42276) Or value.Substring(c, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42282) Then
                                    If inQuotes Then
                                        inQuotes = False
                                    Else
                                        inQuotes = True
                                    End If
                                ElseIf value.Substring(c, 1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42288) And inQuotes Then
                                    result &= FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42294)
                                Else
                                    result &= value.Substring(c, 1)
                                End If
                            Next
                            ' The comma split happens only after the filtering pass, so any
                            ' swapping done inside a flagged span has already been applied to the
                            ' text being split.
                            If index >= 0 Then
                                parts = result.Split(","c)
                                If index <= parts.GetUpperBound(0) Then
                                    item = parts(index).ToString.Trim(" "c)
                                    ' Each selected element gets one more replacement between two
                                    ' looked-up strings and is then trimmed again, so padding
                                    ' revealed by the replacement is also removed.
                                    item = item.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42300), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42306))
                                    item = item.Trim(" "c)
                                    Return item
                                End If
                                ' An index past the last comma-separated element is logged with
                                ' the whole parameter string. The scan then moves on, so a later
                                ' item with the same key can still supply the value.
                                AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42312) & parameters, Nothing)
                            Else
                                Return result
                            End If
                        Else
                            ' The key matched but the item had no "=" or more than one. The item
                            ' is logged and the loop keeps searching later items.
                            AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42384), Nothing)
                        End If
                    End If
                End If
            Next
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Rnd returns a value in [0,1), so the result lies in [min, max). For example, min 2, max 5
    ''' and Rnd 0.5 give 3.5. The result is narrowed to Single.
    ''' </summary>
    Public Function RandomRange(ByVal min As Double, ByVal max As Double) As Single
        Return CSng(Rnd() * (max - min) + min)
    End Function

    ''' <summary>
    ''' Int floors Rnd*(max-min+1), so the result covers min through max inclusive. For example, 1
    ''' and 6 give Int(Rnd*6) in 0..5, plus 1, which is 1..6.
    ''' </summary>
    Public Function RandomInt(ByVal min As Integer, ByVal max As Integer) As Integer
        Return CInt(Int(Rnd() * (max - (min - 1))) + min)
    End Function

    ''' <summary>
    ''' Samples uniformly from [center-spread, center+spread). For example, center 10 and spread 2
    ''' give values from 8 up to just under 12.
    ''' </summary>
    Public Function RandomSpread(ByVal center As Double, ByVal spread As Double) As Single
        Dim value As Single = CSng(Rnd() * spread * 2 + (center - spread))
        Return value
    End Function

    ''' <summary>
    ''' Starts from multiplier 1 with the unit unchanged, then tests looked-up prefix strings. The
    ''' possible multipliers are 1e6, 1e3, 1e9 and 0.01. A two-character prefix match strips two
    ''' characters from baseUnit, and a one-character match strips one. In the first branch, only
    ''' the nested test changes anything. Any other start, including the four listed alternatives,
    ''' keeps the defaults.
    ''' </summary>
    Private Sub GetUnitPrefix(ByVal unit As String, ByRef multiplier As Double, ByRef baseUnit As String)
        multiplier = 1
        baseUnit = unit
        If unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42434)) Then
            If unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42440)) Then
                multiplier = 1000000.0
                baseUnit = unit.Substring(2, unit.Length - 2)
            ElseIf unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42448)) Or unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42460)) Or unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42474)) Or unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42488)) Then
                Exit Sub
            End If
        ElseIf unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42498)) Then
            If unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42504)) Then
                multiplier = 1000
                baseUnit = unit.Substring(2, unit.Length - 2)
            Else
                multiplier = 1000
                baseUnit = unit.Substring(1, unit.Length - 1)
            End If
        ElseIf unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42512)) Then
            If unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42518)) Then
                multiplier = 1000000000.0
                baseUnit = unit.Substring(2, unit.Length - 2)
            Else
                multiplier = 1000000000.0
                baseUnit = unit.Substring(1, unit.Length - 1)
            End If
        ElseIf unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42526)) Then
            If unit.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42532)) Then
                multiplier = 0.01
                baseUnit = unit.Substring(2, unit.Length - 2)
            Else
                multiplier = 0.01
                baseUnit = unit.Substring(1, unit.Length - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text that is Nothing or empty yields value "0" and unit "", because VB's string equality
    ''' treats Nothing and "" alike. Otherwise the text is normalised by four replacements and then
    ''' split at the first character TextHelper.IsValueChar rejects. Text made entirely of value
    ''' characters becomes the value with an empty unit.
    ''' </summary>
    Private Sub SplitValueUnit(ByVal text As String, ByRef value As String, ByRef unit As String)
        If text = Nothing Then
            value = CStr(0)
            unit = ""
            Exit Sub
        End If
        ' This check only logs; parsing still continues with the same text.
        If text.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42540)) Or text.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42546)) Then
            AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42552) & text, Nothing)
        End If
        text = text.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42622), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42636))
        text = text.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42644), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42658))
        text = text.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42666), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42678))
        text = text.Replace(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42686), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42698))
        ' This Trim removes all whitespace at both ends, unlike the space-only Trim(" "c) calls
        ' used elsewhere.
        text = text.Trim()
        For i As Integer = 0 To text.Length - 1
            If Not TextHelper.IsValueChar(CChar(text.Substring(i, 1))) Then
                ' A rejected character that is not last stays part of the number when it matches
                ' the looked-up string (case-insensitive) and a value character follows. A
                ' rejected last character always starts the unit.
                If text.Length - 1 > i Then
                    If Not (text.Substring(i, 1).ToLower = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42706) And TextHelper.IsValueChar(CChar(text.Substring(i + 1, 1)))) Then
                        value = text.Substring(0, i).Trim(" "c)
                        unit = text.Substring(i, text.Length - i).Trim(" "c)
                        Exit Sub
                    End If
                Else
                    value = text.Substring(0, i).Trim(" "c)
                    unit = text.Substring(i, text.Length - i).Trim(" "c)
                    Exit Sub
                End If
            End If
        Next
        value = text
        unit = ""
    End Sub

    ''' <summary>
    ''' Wraps the text in two looked-up strings, then cuts it into runs wherever
    ''' TextHelper.IsNumberChar changes between characters. The cut is skipped where the current or
    ''' previous character matches a looked-up string. parts(0) holds the leading run, parts(1) the
    ''' base number, parts(2) the operator and parts(3) the spread. A count of 2 means only a base
    ''' was found. A fifth cut would write parts(4), which throws IndexOutOfRangeException.
    ''' </summary>
    Public Function ParseRandomValue(ByVal text As String, Optional ByVal mode As Integer = 0) As Double
        Dim result As Double
        Dim baseValue As Double
        Dim parts(3) As String
        Dim start As Integer
        Dim isNumber As Boolean
        Dim count As Integer = 0
        isNumber = False
        start = 0
        ' Scanning starts at index 1, so the first character of the prepended string always stays
        ' in parts(0). A run is stored only when a change is detected, which means the final run
        ' is kept only if the appended string causes one.
        text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42712) & text & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42718)
        Dim spread As Double
        For i As Integer = 1 To text.Length - 1
            If isNumber <> TextHelper.IsNumberChar(CChar(text.Substring(i, 1))) AndAlso (Not (text.Substring(i, 1).ToUpper = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42724)) And Not (text.Substring(i - 1, 1).ToUpper = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42730))) Then
                parts(count) = text.Substring(start, i - start).Trim(" "c)
                count += 1
                isNumber = TextHelper.IsNumberChar(CChar(text.Substring(i, 1)))
                start = i
            End If
        Next
        Try
            ' A base that cannot be converted is logged and treated as 0, so the call still
            ' returns a number.
            baseValue = CDbl(parts(1))
        Catch ex As Exception
            AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42736) & text, Nothing)
            baseValue = 0
        End Try
        ' This conversion has no Try block, so a spread run that is not numeric throws to the
        ' caller.
        spread = CDbl(parts(3))
        ' A leading run equal to the looked-up string negates the base, before any spread is
        ' applied.
        If parts(0) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42842) Then
            baseValue *= -1
        End If
        If count = 2 Then
            Return baseValue
        End If
        ' Mode 0 draws randomly, mode 1 ignores the spread, and mode 2 applies the full spread.
        ' For example, base 10 and spread 4 in mode 0 with the first operator give 10 plus a value
        ' in [0,4). In mode 2 the same input gives 14.
        Select Case mode
            Case 0
                Select Case parts(2)
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42848)
                        Return baseValue + RandomRange(0, spread)
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42854)
                        Return baseValue - RandomRange(0, spread)
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42860), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42868), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42878)
                        Return RandomSpread(baseValue, spread)
                    ' An operator run that is missing or empty matches here silently and falls
                    ' through to the final return.
                    Case Nothing
                    Case Else
                        AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42888) & text, Nothing)
                End Select
            Case 1
                Select Case parts(2)
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42968)
                        Return baseValue + 0
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42974)
                        Return baseValue - 0
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42980), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42988)
                        Return baseValue
                    Case Nothing
                    Case Else
                        AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(42998) & text, Nothing)
                End Select
            Case 2
                Select Case parts(2)
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43078)
                        Return baseValue + spread
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43084)
                        Return baseValue - spread
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43090), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43098)
                        Return baseValue + spread
                    Case Nothing
                    Case Else
                        AppLog.Write(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43108) & text, Nothing)
                End Select
        End Select
        ' result is never assigned, so unmatched operators and modes other than 0, 1 and 2 all
        ' return 0 rather than the base value.
        Return result
    End Function
End Module
End Namespace
