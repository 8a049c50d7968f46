' Groups a name, ten flags and two integer arrays, and reports the last index of the first array.
Namespace MathLibrary
Public Class NumberSet
    Public Name As String
    ''' <summary>
    ''' Declaring Flags(9) gives ten elements, indexed 0 through 9.
    ''' </summary>
    Public Flags(9) As Boolean
    Public Values() As Integer
    Public SecondValues() As Integer
    Public Enabled As Boolean

    Public ReadOnly Property UpperBound() As Integer
        Get
            ' Values must be assigned before this is read; a five-element array gives 4, and an
            ' empty one gives -1.
            Return Values.GetUpperBound(0)
        End Get
    End Property

End Class
End Namespace
