' Degree-based wrappers around System.Math: each trig and hyperbolic function converts its degree
' argument with DegToRad first, and each inverse converts Math's radian result back with RadToDeg.
' The reciprocal forms divide 1.0 by the matching Math call. LimitDegrees and LimitHours wrap a
' value into a half-open range, and AdjustQuadrant moves an angle by 90-degree steps into a
' quarter chosen from the signs of a and b.
Namespace MathLib
Public Class AngleMath

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    ' double-precision degrees-to-radians function
    Public Shared Function DegToRad(ByVal a As Double) As Double
        ' Dividing before multiplying by pi makes 180 give exactly Math.PI and 90 give exactly
        ' Math.PI / 2.
        Return a / 180.0 * Math.PI
    End Function

    ' radians-to-degrees function
    Public Shared Function RadToDeg(ByVal a As Double) As Double
        Return a * 180.0 / Math.PI
    End Function

    Public Shared Function CosD(ByVal a As Double) As Double
        Return Math.Cos(DegToRad(a))
    End Function
    Public Shared Function SinD(ByVal a As Double) As Double
        Return Math.Sin(DegToRad(a))
    End Function
    Public Shared Function TanD(ByVal a As Double) As Double
        Return Math.Tan(DegToRad(a))
    End Function
    Public Shared Function CscD(ByVal a As Double) As Double
        ' For a = 0, Math.Sin gives 0 and the result is positive infinity, since Double division
        ' by zero does not throw.
        Return 1.0 / Math.Sin(DegToRad(a))
    End Function
    Public Shared Function SecD(ByVal a As Double) As Double
        Return 1.0 / Math.Cos(DegToRad(a))
    End Function
    Public Shared Function CotD(ByVal a As Double) As Double
        Return 1.0 / Math.Tan(DegToRad(a))
    End Function

    ''' <summary>
    ''' Math.Acos returns [0, pi], so the result lies in [0, 180]; an argument outside [-1, 1] gives
    ''' NaN.
    ''' </summary>
    Public Shared Function ACosD(ByVal a As Double) As Double
        Return RadToDeg(Math.Acos(a))
    End Function
    Public Shared Function ASinD(ByVal a As Double) As Double
        Return RadToDeg(Math.Asin(a))
    End Function
    Public Shared Function ATanD(ByVal a As Double) As Double
        Return RadToDeg(Math.Atan(a))
    End Function
    Public Shared Function CoshD(ByVal a As Double) As Double
        Return Math.Cosh(DegToRad(a))
    End Function
    Public Shared Function SinhD(ByVal a As Double) As Double
        Return Math.Sinh(DegToRad(a))
    End Function
    Public Shared Function TanhD(ByVal a As Double) As Double
        Return Math.Tanh(DegToRad(a))
    End Function
    Public Shared Function CschD(ByVal a As Double) As Double
        Return 1.0 / Math.Sinh(DegToRad(a))
    End Function
    Public Shared Function SechD(ByVal a As Double) As Double
        Return 1.0 / Math.Cosh(DegToRad(a))
    End Function
    Public Shared Function CothD(ByVal a As Double) As Double
        Return 1.0 / Math.Tanh(DegToRad(a))
    End Function

    ''' <summary>
    ''' Wraps by one whole turn per loop pass, so 725 becomes 5 and -30 becomes 330.
    ''' </summary>
    Public Shared Function LimitDegrees(ByVal a As Double) As Double
        ' limit between 0 and 360 degrees
        While (a >= 360.0)
            a -= 360.0
        End While
        While (a < 0.0)
            a += 360.0
        End While
        Return a
    End Function
    ''' <summary>
    ''' Same wrapping on a 24 cycle: 25.5 becomes 1.5 and -1 becomes 23.
    ''' </summary>
    Public Shared Function LimitHours(ByVal a As Double) As Double
        ' limit between 0 and 24 hours
        While (a >= 24.0)
            a -= 24.0
        End While
        While (a < 0.0)
            a += 24.0
        End While
        Return a
    End Function
    Public Shared Function AdjustQuadrant(ByVal a As Double, ByVal b As Double, ByVal e As Double) As Double
        ' When this call returns True, only the sign of a matters: a negative a moves e into [90,
        ' 180), and a non-negative a leaves e unchanged.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1400) Then
            If (a < 0.0) Then
                While (e >= 180.0)
                    e -= 90.0
                End While
                While (e < 90.0)
                    e += 90.0
                End While
            End If
        Else
            ' Quarters by sign: a and b non-negative give [0, 90); a non-negative with b negative
            ' gives [270, 360); a negative with b non-negative gives [90, 180); both negative give
            ' [180, 270).
            If b >= 0.0 AndAlso a >= 0.0 Then
                ' first quadrant
                While (e >= 90.0)
                    e -= 90.0
                End While
                While (e < 0.0)
                    e += 90.0
                End While
            Else
                ' Steps are 90, not 360, so only e modulo 90 is kept; here e = 30 becomes 120,
                ' then 210, then 300.
                If (b < 0.0 AndAlso a >= 0.0) Then
                    While (e >= 360.0)
                        e -= 90.0
                    End While
                    While (e < 270.0)
                        e += 90.0
                    End While
                Else
                    If (b >= 0.0 AndAlso a < 0.0) Then
                        While (e >= 180.0)
                            e -= 90.0
                        End While
                        While (e < 90.0)
                            e += 90.0
                        End While
                    Else
                        ' Example: a = -1, b = -2, e = 45 becomes 135, then 225, inside [180,
                        ' 270).
                        If (b < 0.0 AndAlso a < 0.0) Then
                            ' 3rd quadrant
                            While (e >= 270.0)
                                e -= 90.0
                            End While
                            While (e < 180.0)
                                e += 90.0
                            End While
                        End If
                    End If
                End If
            End If
        End If
        Return e
    End Function
End Class
End Namespace
