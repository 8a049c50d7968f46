Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
    Partial Public Class Meeus
        ' A sidereal time of day as an angle: 15 degrees per hour, so 6h gives 90.
        Public Shared Function ToDegrees(ByVal sidereal As DateTime) As Double
            Return TimeToHours(sidereal) * 15
        End Function
    End Class
End Namespace
