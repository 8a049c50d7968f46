' Keeps a running average of doubles in a ring of slots. It also defines two small comparable
' wrappers that pair a string or a double with an integer index, so arrays of them can be sorted
' by value while each item keeps its original position.
Namespace Simulation
Public Class RunningAverage
    ''' <summary>
    ''' Slot 0 is never used. Values live in slots 1 to AverageAmount, and the array grows only as
    ''' far as the highest slot written so far.
    ''' </summary>
    Dim MyArray(0) As Double
    Public AverageAmount As Integer = 10
    Dim AverageCounter As Integer = 0
    Sub AddAnAverage(ByVal Value As Double)
        AverageCounter += 1
        ' Wraps the write position: with AverageAmount 10, the 11th value goes to slot 1 and
        ' overwrites the oldest one.
        If AverageCounter > AverageAmount Then AverageCounter = 1
        If MyArray.GetUpperBound(0) < AverageCounter Then ReDim Preserve MyArray(AverageCounter)
        MyArray(AverageCounter) = Value
    End Sub
    Function GetAverage() As Double
        Dim Counter As Integer
        Dim Total As Double = 0

        For Counter = 1 To MyArray.GetUpperBound(0)
            Total += MyArray(Counter)
        Next Counter

        If MyArray.GetUpperBound(0) >= 1 Then
            ' Divides by the number of filled slots, so the values 2, 4 and 6 give 12 / 3 = 4
            ' before the ring is full.
            Return Total / MyArray.GetUpperBound(0)
        Else
            Return 0
        End If
    End Function
End Class
Public Class IndexedString
    Implements IComparable
    Public Index As Integer
    Public Value As String

    Public Sub New(ByVal idx As Integer, ByVal s As String)
        Me.Index = idx
        Me.Value = s
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer _
        Implements IComparable.CompareTo
        ' Check whether the object is right sort.
        If TypeOf obj IsNot IndexedString Then
            Throw New ArgumentException()
        End If
        Dim other_person As IndexedString = DirectCast(obj, IndexedString)
        ' String.Compare is culture-sensitive, so the sort order follows the current culture, and
        ' Index plays no part in the ordering.
        Return String.Compare(Me.Value, other_person.Value)
    End Function
End Class
Public Class IndexedDouble
    Implements IComparable
    Public Index As Integer
    Public Value As Double

    Public Sub New(ByVal idx As Integer, ByVal s As Double)
        Me.Index = idx
        Me.Value = s
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer _
        Implements IComparable.CompareTo
        ' Check whether the object is right sort.
        If TypeOf obj IsNot IndexedDouble Then
            Throw New ArgumentException()
        End If
        Dim other_person As IndexedDouble = DirectCast(obj, IndexedDouble)
        ' Equal values return 0.
        Return Me.Value.CompareTo(other_person.Value)
    End Function
End Class
End Namespace
