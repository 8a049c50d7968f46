' Holds a mutable two-dimensional vector as a pair of doubles that callers can set directly,
' shift, or convert to and from a magnitude and angle. The polar conversions use the degree-based
' helpers in MathLib.AngleMath, so the angle that ToPolar returns is in degrees.
Namespace FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK
Public Class Vector2D
    Public Sub New(ByVal newX As Double, ByVal newY As Double)
        xValue = newX
        yValue = newY
    End Sub
    Public Sub New()
        xValue = 0
        yValue = 0
    End Sub
    Public Sub SetValues(ByVal newX As Double, ByVal newY As Double)
        xValue = newX
        yValue = newY
    End Sub
    Public Property X() As Double
        Get
            Return xValue
        End Get
        Set(ByVal value As Double)
            xValue = value
        End Set
    End Property
    Public Property Y() As Double
        Get
            Return yValue
        End Get
        Set(ByVal value As Double)
            yValue = value
        End Set
    End Property
    Public Sub ToPolar(ByRef magnitude As Double, ByRef angle As Double)
        magnitude = Math.Sqrt((xValue ^ 2) + (yValue ^ 2))
        ' Atan alone only covers -90 to 90 degrees, so after conversion AdjustQuadrant uses the
        ' signs of x and y to place the angle. With x zero, the Double division gives infinity, or
        ' NaN when y is also zero, instead of throwing.
        angle = Math.Atan(yValue / xValue)
        angle = MathLib.AngleMath.RadToDeg(angle)
        angle = MathLib.AngleMath.AdjustQuadrant(xValue, yValue, angle)
    End Sub
    Public Sub FromPolar(ByVal magnitude As Double, ByVal angle As Double)
        xValue = magnitude * MathLib.AngleMath.CosD(angle)
        yValue = magnitude * MathLib.AngleMath.SinD(angle)
    End Sub
    Public Sub Subtract(ByVal deltaX As Double, ByVal deltaY As Double)
        Me.xValue = xValue - deltaX
        Me.yValue = yValue - deltaY
    End Sub

    Private xValue As Double
    Private yValue As Double

End Class
End Namespace
