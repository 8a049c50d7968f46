' An entry of the object search lists (ObjectSearchScreen, SearchBox): a body's index and the name
' it is found by.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Structure MANADOCDLDBOGFKEFHOKDNNKBKIOMBJNNNGB
        Public LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI As Integer
        Public IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA As String

        Public Sub New(ByVal bodyIndex As Integer, ByVal name As String)
            LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = bodyIndex
            IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = name
        End Sub
    End Structure
End Namespace
