' Converts text made of a number and a unit into a plain number: seconds for time strings, a bare
' count for unitless strings, and a pulse or cycle form for the third function. Each function
' splits the text into number and unit parts with OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK, then lets
' HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL derive a factor and a reduced unit string. It converts the
' number text with GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN, multiplies by the factor, and chooses the
' conversion by the lowercased reduced unit. Unknown units are reported through
' EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK, and the scaled value is returned unchanged.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ''' <summary>
    ''' Seconds in a day: 24 * 60 * 60 = 86400.
    ''' </summary>
    Public Const CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL As Double = 86400
    ''' <summary>
    ''' Seconds in a 365.25-day year: 365.25 * 86400 = 31557600.
    ''' </summary>
    Public Const CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD As Double = 31557600

    ''' <summary>
    ''' Returns seconds; if the split and factor give 2 and "h" with factor 1, the result is 2 * 60
    ''' * 60 = 7200.
    ''' </summary>
    Public Function CFMBPHABPMAKOMHOOAEBEGACKHCPBEIOHHNB(ByVal text As String) As Double

        Dim result As Double, numberText As String = ""
        Dim unitText As String = ""
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        Dim factor As Double, value As Double
        HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(unitText, factor, unitText)
        value = GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(numberText, 0) * factor
        Select Case unitText.ToLower()
            Case "", "s", "sec", "second", "seconds"
                result = value
            Case "ms", "mil", "millisecond", "milliseconds"
                result = value / 1000
            Case "h", "hr", "hour", "hours"
                result = value * 60 * 60
            Case "d", "day", "days"
                result = value * CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL
            Case "month", "months"
                ' A month is a twelfth of the 365.25-day year, so 1 month gives 31557600 / 12 =
                ' 2629800 seconds.
                result = value * CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD / 12
            Case "y", "year", "years"
                result = value * CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD
            Case "dec", "decade"
                result = value * CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD * 10
            Case "cen", "c", "centuries", "century"
                result = value * CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD * 100
            Case Else
                ' An unrecognised unit is reported, and the scaled number is then treated as
                ' seconds.
                EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Invalid Unit String: " & unitText)
                result = value
        End Select

        ' Maps NaN to 0 so no caller receives NaN; infinities still pass through.
        If Double.IsNaN(result) Then result = 0 'fix for NaN
        Return result
    End Function

    ''' <summary>
    ''' Accepts only a missing unit, "1" or "one"; anything else is reported and the value is still
    ''' returned.
    ''' </summary>
    Public Function DAKFEELIENKJPFNBNHMDBFGIOEHKIIKPOOAJ(ByVal text As String) As Double

        Dim result As Double, numberText As String = ""
        Dim unitText As String = ""
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        Dim factor As Double, value As Double
        HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(unitText, factor, unitText)
        value = GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(numberText, 0) * factor
        Select Case unitText.ToLower()
            Case "", "1", "one"
                result = value
            Case Else
                EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Invalid Unit String: " & unitText)
                result = value
        End Select

        If Double.IsNaN(result) Then result = 0 'fix for NaN
        Return result
    End Function


    Public Function KBJIIPMHHPNKJDJMLABHCLJGCKOAECMGFIHO(ByVal text As String) As Double

        Dim result As Double, numberText As String = ""
        Dim unitText As String = ""
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        Dim factor As Double, value As Double
        HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(unitText, factor, unitText)
        ' For "one / time" the factor is forced to 1; otherwise the factor derivation runs again
        ' on the already reduced unit, and its factor replaces the one from the call above.
        If unitText.ToLower() = "one / time" Then factor = 1 Else HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(unitText, factor, unitText)
        value = GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(numberText, 0) * factor
        Select Case unitText.ToLower()
            Case "", "one / time"
                result = value
            Case "pulse"
                ' Pulse and cycle values are handed to AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM for
                ' their conversion.
                result = AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.ILJINNLPEKCPKHKEKGHPPFLOOLOGOEDFKMBA(value)
            Case "cycle"
                result = AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.NDJOBNFIMBDPGCOBCKFJODAPIECFGBCMBCFI(value)
            Case Else
                EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Invalid Unit String: " & unitText)
                result = value
        End Select

        If Double.IsNaN(result) Then result = 0 'fix for NaN
        Return result
    End Function

End Module
End Namespace
