' Small working replacement for the AForge core library, written from the program's calls: the
' integer range type that AForge.Imaging filters take.
Namespace AForge
    Public Structure IntRange
        Public Property Min As Integer
        Public Property Max As Integer
        Public Sub New(min As Integer, max As Integer)
            Me.Min = min : Me.Max = max
        End Sub
    End Structure
End Namespace
