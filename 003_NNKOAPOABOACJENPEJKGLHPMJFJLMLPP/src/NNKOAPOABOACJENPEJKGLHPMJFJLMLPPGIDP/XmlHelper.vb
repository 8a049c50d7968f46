' XML text of an object, as the texture font saves its character table: the program's own serializer does the work.
Partial Public Module XmlHelper
    Public Function SerializeToString(ByVal obj As Object) As String
        Return DataStorage.ObjectSerializer.ToXml(obj)
    End Function
End Module
