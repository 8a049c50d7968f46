Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
    ' An angle held in hours (right ascension) or in degrees, as CelestialCoordinates converts them.
    Public Class HourValue
        Private hours As Double
        Public Function GetValue() As Double
            Return hours
        End Function
        Public Sub SetValue(ByVal value As Double)
            hours = value
        End Sub
    End Class

    Public Class DegreeValue
        Private degrees As Double
        Public Function GetValue() As Double
            Return degrees
        End Function
        Public Sub SetValue(ByVal value As Double)
            degrees = value
        End Sub
    End Class
End Namespace
