Imports DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC.NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports System.Math

Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
    ''' <summary>
    ''' Represents degrees, minutes of arc and seconds of arc.
    ''' </summary>
    Public Class Sexagesimal
        ''' <summary>
        ''' Degrees, minutes and seconds are always stored as non-negative magnitudes. The sign
        ''' lives only in CharSi.
        ''' </summary>
        Private Intd As Long
        Private Intm As Long
        Private Doubs As Double
        ''' <summary>
        ''' CharSi stays 0 until a setter calls SetSign. On a new instance GetDegrees and ToDecimal
        ''' therefore return 0, and GetSignFlag returns 1.
        ''' </summary>
        Private CharSi As Long

        Sub New()
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        End Sub
        ''' <summary>
        ''' Sets the sign of the sexagesimal.
        ''' </summary>
        ''' <param name="value">Sexagesimal number.</param>
        Private Sub SetSign(ByVal value As Double)
            ' Zero counts as positive.
            If value < 0 Then
                'SET NUMBER TO NEGATIVE
                CharSi = -1
            Else
                'SET NUMBER TO POSITIVE
                CharSi = 1
            End If
        End Sub
        Public Function GetSignFlag() As Integer
            ' Returns 0 only for a negative value. Both positive and unset give 1.
            If CharSi = -1 Then
                Return 0
            Else
                Return 1
            End If
        End Function
        ''' <summary>
        ''' Assigns value to the degrees. Does not perform transformations.
        ''' </summary>
        ''' <param name="value">Sexagesimal number.</param>
        Public Sub SetDegrees(ByVal value As Long)
            'SET UNDELREADING AS POSITIVE OR NEGATIVE NUMBER
            SetSign(value)
            'ASSIGN SUITABLE VALUE TO DEGREES
            Intd = Abs(value)

        End Sub
        ''' <summary>
        ''' Assigns value to the minutes of arc. Performs transformations.
        ''' </summary>
        ''' <param name="value">Sexagesimal number.</param>
        Public Sub SetMinutes(ByVal value As Long)
            'SET UNDELREADING AS POSITIVE OR NEGATIVE NUMBER
            If Intd = 0 Then SetSign(value)

            ' Minutes set the sign only when degrees are zero; otherwise their sign is dropped.
            ' Abs of Long.MinValue throws OverflowException.
            Intm = Abs(value)

            'CHECK IF MINUTES SHOULD BE TURNED TO DEGREES
            While Intm >= 60
                ' Example: 125 minutes leave 5 and add 2 degrees. The loop runs once per 60, so
                ' huge values take long.
                Intm -= 60
                Intd += 1
            End While
        End Sub
        ''' <summary>
        ''' Assigns value to the seconds of arc. Performs transformations.
        ''' </summary>
        ''' <param name="value">Sexagesimal number.</param>
        Public Sub SetSeconds(ByVal value As Double)
            ' When Check(16) returns True the call changes nothing.
            If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(16)) Then
            Else
                'SET UNDELREADING AS POSITIVE OR NEGATIVE NUMBER
                If Intd = 0 AndAlso Intm = 0 Then SetSign(value)

                ' Seconds keep their fraction, so 125.5 becomes 5.5 with 2 minutes carried.
                ' Seconds carry before minutes because that carry can push minutes to 60. For
                ' example, 3600 seconds end as 1 degree.
                Doubs = Abs(value)
                'CHECK IF SECONDS SHOULD BE TURNED TO MINUTES
                While Doubs >= 60
                    Doubs -= 60
                    Intm += 1
                End While
                'CHECK IF MINUTES SHOULD BE TURNED TO DEGREES
                While Intm >= 60
                    Intm -= 60
                    Intd += 1
                End While
            End If
        End Sub

        ''' <summary>
        ''' Only the degrees set the sign. Minutes and seconds use their absolute values, so (0,
        ''' -30, 0) is positive. Nothing changes when Check(20) returns True.
        ''' </summary>
        Public Sub SetValue(ByVal degrees As Long, ByVal minutes As Long, ByVal seconds As Double)
            If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(20)) Then
            Else
                SetSign(degrees)
                Intd = Abs(degrees)
                Intm = Abs(minutes)
                Doubs = Abs(seconds)

                'CHECK IF SECONDS SHOULD BE TURNED TO MINUTES
                While Doubs >= 60
                    Doubs -= 60
                    Intm += 1
                End While
                'CHECK IF MINUTES SHOULD BE TURNED TO DEGREES
                While Intm >= 60
                    Intm -= 60
                    Intd += 1
                End While
            End If
        End Sub

        ''' <summary>
        ''' Sets the value of the sexagesimal. Performs transformations.
        ''' </summary>
        ''' <param name="value">Sexagesimal number.</param>
        Public Sub SetDecimal(ByVal value As Double)
            ' Unlike the other setters, this one converts only when Check(24) returns True.
            If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(24)) Then
                'SET UNDELREADING AS POSITIVE OR NEGATIVE NUMBER
                SetSign(value)

                'PERFORM DIVISIONS
                Intd = Math.Floor(Abs(value))
                ' Example: 12.5125 gives 12 degrees, then b = 30.75, so 30 minutes and 45 seconds.
                ' Binary rounding can leave seconds such as 44.999.
                Dim b As Double = (Abs(value) - Intd) * 60
                Intm = Math.Floor(b)
                b = (b - Intm) * 60
                Doubs = b

                'CHECK IF SECONDS SHOULD BE TURNED TO MINUTES
                While Doubs >= 60
                    ' Seconds are below 60 here unless rounding lands on 60, and this loop absorbs
                    ' that case.
                    Doubs -= 60
                    Intm += 1
                End While
                'CHECK IF MINUTES SHOULD BE TURNED TO DEGREES
                While Intm >= 60
                    Intm -= 60
                    Intd += 1
                End While
            End If
        End Sub
        ''' <summary>
        ''' Gets the degrees value of the sexagesimal.
        ''' </summary>
        Public Function GetDegrees() As Long

            ' Zero degrees return 0, so the sign then shows in the minutes or seconds.
            Return Intd * CharSi

        End Function
        ''' <summary>
        ''' Gets the minutes value. When degrees are zero,
        ''' the minutes carry the sign.
        ''' </summary>
        Public Function GetMinutes() As Long

            ' Example: -0 degrees 30 minutes gives GetDegrees 0 and GetMinutes -30.
            If Intd = 0 Then
                Return Intm * CharSi
            Else
                Return Intm
            End If

        End Function
        ''' <summary>
        ''' Gets the seconds of arc value. When degrees and minutes are zero,
        ''' the seconds carry the sign.
        ''' </summary>
        Public Function GetSeconds() As Double

            If Intd = 0 AndAlso Intm = 0 Then
                Return Doubs * CharSi
            Else
                Return Doubs
            End If

        End Function
        ''' <summary>
        ''' Gets the sexagesimal converted to a decimal number.
        ''' </summary>
        Public Function ToDecimal() As Double
            'PERFORM CONVERSION
            Dim e As Double = (Intd + Intm / 60 + Doubs / 60 / 60) * CharSi
            ' Example: 12 degrees 30 minutes 45 seconds with a negative sign gives -12.5125.
            Return e
        End Function
        ''' <summary>
        ''' Returns the formatted string.
        ''' </summary>
        Public Function ToFormattedString(ByVal secondsFormat As String) As String
            Dim a As String = Nothing
            ' When Check(28) returns True, a stays Nothing. Visual Basic concatenation treats
            ' Nothing as empty, so only the suffix is returned.
            If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(28)) Then
            Else
                ' The fields are magnitudes, so no part carries a minus sign. secondsFormat
                ' applies only to the seconds.
                a = Intd.ToString(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(44)) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(52) & Intm.ToString(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(60)) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(68) & Doubs.ToString(secondsFormat)
            End If

            Dim b As String = a & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(76)

            ' The minus is added once, in front of the whole string.
            If CharSi = -1 Then

                'ADD NEGATIVE SIGN
                b = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(82) & b

            End If

            Return b
        End Function
    End Class
End Namespace
