' Maps a linear progress value, normally from 0 to 1, onto eased curves and returns the result as
' Single. Ease chooses an ease-in or ease-out curve by the sign of amount. It then blends from raw
' progress toward that curve by the magnitude of amount through Lerp. EaseIn, EaseOut and
' EaseInOut send each EasingType to the sine or power formulas in the helper modules, and any
' other type throws NotImplementedException.
Namespace Engine
Public Module Easing
    Public Function Ease(ByVal progress As Double, ByVal amount As Single, ByVal type As EasingType) As Single
        ' A positive amount selects the ease-in curve, a negative one the ease-out curve, and zero
        ' keeps progress as is.
        Dim eased As Single = If(amount > 0, EaseIn(progress, type), If(amount < 0, EaseOut(progress, type), progress))
        ' For example, progress 0.5, amount 0.5 and Quadratic give an eased value of 0.25, and
        ' Lerp(0.5, 0.25, 0.5) returns 0.375. An amount of magnitude 1 returns the curve itself.
        Return Lerp(progress, eased, Math.Abs(amount))
    End Function
    Public Function EaseIn(ByVal progress As Double, ByVal type As EasingType) As Single
        Select Case type
            Case EasingType.Instant
                ' Instant is a step at the midpoint: below 0.5 it gives 0, otherwise 1.
                Return If(progress < 0.5, 0, 1)
            Case EasingType.Linear
                Return progress
            Case EasingType.Sine
                Return SineIn(progress)
            Case EasingType.Quadratic
                Return PowerIn(progress, 2)
            Case EasingType.Cubic
                Return PowerIn(progress, 3)
            Case EasingType.Quartic
                Return PowerIn(progress, 4)
            Case EasingType.Quintic
                Return PowerIn(progress, 5)
            Case Else
                Throw New NotImplementedException
        End Select
    End Function
    Public Function EaseOut(ByVal progress As Double, ByVal type As EasingType) As Single
        Select Case type
            Case EasingType.Instant
                Return If(progress < 0.5, 0, 1)
            Case EasingType.Linear
                Return progress
            Case EasingType.Sine
                Return SineOut(progress)
            Case EasingType.Quadratic
                Return PowerOut(progress, 2)
            Case EasingType.Cubic
                Return PowerOut(progress, 3)
            Case EasingType.Quartic
                Return PowerOut(progress, 4)
            Case EasingType.Quintic
                Return PowerOut(progress, 5)
            Case Else
                Throw New NotImplementedException
        End Select
    End Function
    Public Function EaseInOut(ByVal progress As Double, ByVal inType As EasingType, ByVal outType As EasingType) As Single
        ' Progress below 0.5 takes inType's in-out curve, and 0.5 or above takes outType's.
        If Not (progress < 0.5) Then Return EaseInOut(progress, outType)
        Return EaseInOut(progress, inType)
    End Function
    Public Function EaseInOut(ByVal progress As Double, ByVal type As EasingType) As Single
        Select Case type
            Case EasingType.Instant
                Return If(progress < 0.5, 0, 1)
            Case EasingType.Linear
                Return progress
            Case EasingType.Sine
                Return SineInOut(progress)
            Case EasingType.Quadratic
                Return PowerInOut(progress, 2)
            Case EasingType.Cubic
                Return PowerInOut(progress, 3)
            Case EasingType.Quartic
                Return PowerInOut(progress, 4)
            Case EasingType.Quintic
                Return PowerInOut(progress, 5)
            Case Else
                Throw New NotImplementedException
        End Select
    End Function
End Module
Public Module SineEasing
    Public Function SineIn(ByVal progress As Double) As Single
        ' This equals 1 − cos(progress·π/2), which rises slowly from 0 at 0 to 1 at 1.
        Return CSng(Math.Sin(progress * 1.5707963267948966 - 1.5707963267948966)) + 1
    End Function
    Public Function SineOut(ByVal progress As Double) As Single
        ' A quarter sine wave that starts fast and levels off at 1.
        Return Math.Sin(progress * 1.5707963267948966)
    End Function
    Public Function SineInOut(ByVal progress As Double) As Single
        ' This equals (1 − cos(progress·π))/2, so 0.5 maps to 0.5.
        Return CSng(Math.Sin(progress * 3.141592653589793 - 1.5707963267948966) + 1) / 2
    End Function
End Module
Public Module PowerEasing
    Public Function PowerIn(ByVal progress As Double, ByVal power As Integer) As Single
        Return Math.Pow(progress, power)
    End Function
    Public Function PowerOut(ByVal progress As Double, ByVal power As Integer) As Single
        ' The sign makes the result 1 − (1 − progress)^power for both parities. For example,
        ' progress 0.5 and power 2 give −(0.25 − 1) = 0.75.
        Dim sign As Integer = If(power Mod 2 = 0, -1, 1)
        Return sign * (Math.Pow(progress - 1, power) + sign)
    End Function
    Public Function PowerInOut(ByVal progress As Double, ByVal power As Integer) As Single
        ' Doubling maps the first half of the range onto 0 to 1, which is eased in and halved. The
        ' second half lands on 1 to 2.
        progress *= 2
        If progress < 1 Then
            Return Math.Pow(progress, power) / 2
        End If
        Dim sign = If(power Mod 2 = 0, -1, 1)
        ' For example, progress 0.75 becomes 1.5, and power 2 gives −0.5·(0.25 − 2) = 0.875.
        Return sign / 2 * (Math.Pow(progress - 2, power) + sign * 2)
    End Function
End Module
Public Module EasingMath
    Public Const Pi As Double = 3.141592653589793
    Public Const HalfPi As Double = 1.5707963267948966
    Public Function Lerp(ByVal start As Double, ByVal finish As Double, ByVal amount As Double) As Single
        ' An amount of 0 returns start, and 1 returns finish.
        Return (finish - start) * amount + start
    End Function
End Module
End Namespace
