' An entry of the object search lists (ObjectSearchScreen, SearchBox): a body's index and the name
' it is found by. The lists sort entries by name and leave unused slots empty (Nothing).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class MANADOCDLDBOGFKEFHOKDNNKBKIOMBJNNNGB
        Implements IComparable
        Public LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI As Integer
        Public IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA As String

        Public Sub New(ByVal bodyIndex As Integer, ByVal name As String)
            LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = bodyIndex
            IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = name
        End Sub

        Public Function CompareTo(ByVal other As Object) As Integer Implements IComparable.CompareTo
            If other Is Nothing Then Return 1
            Return String.Compare(IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA, CType(other, MANADOCDLDBOGFKEFHOKDNNKBKIOMBJNNNGB).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA, True)
        End Function
    End Class
End Namespace
