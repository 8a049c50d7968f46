Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace DataStorage
Public Class ObjectSerializer

    Public Shared Function ToXml(ByVal obj As Object, ByVal xmlFormatting As System.Xml.Formatting) As String
        Dim objType As Type = obj.[GetType]()
        Dim serializer As XmlSerializer = New XmlSerializer(objType, New System.Type() {GetType(L.ForOwnXmlSerializationVehi)})
        Dim textWriter As System.IO.StringWriter = New System.IO.StringWriter()
        Dim xmlWriter As System.Xml.XmlTextWriter = New XmlTextWriter(textWriter)
        xmlWriter.Formatting = xmlFormatting
        xmlWriter.WriteRaw("")
        Dim xsns As New XmlSerializerNamespaces()
        xsns.Add("", "")
        serializer.Serialize(xmlWriter, obj, xsns)
        Dim xmlString As [String] = textWriter.ToString()
        textWriter.Close()
        serializer = Nothing
        xmlWriter = Nothing
        Return xmlString
    End Function

    Public Shared Function ToXml(ByVal obj As Object) As String
        Return ToXml(obj, System.Xml.Formatting.None)
    End Function

    Public Shared Function ToBinary(ByVal obj As Object) As Byte()
        Dim buffer As MemoryStream = New MemoryStream()
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        formatter.Serialize(buffer, obj)
        buffer.Position = 0
        Dim fileByteData() As Byte = New Byte(CInt(buffer.Length - 1)) {}
        buffer.Read(fileByteData, 0, CInt(buffer.Length))
        buffer.Close()
        formatter = Nothing
        Return fileByteData
    End Function

    ''' <summary>
    ''' Deserialize XML file to object
    ''' </summary>
    ''' <typeparam name="T">Type</typeparam>
    ''' <param name="filePath">XML file path</param>
    ''' <returns>Deserialized object</returns>
    Public Shared Function FromXml(Of T)(ByVal filePath As String) As T
        Return DirectCast(LoadXmlFile(filePath, GetType(T)), T)
    End Function

    ''' <summary>
    ''' Deserialize XML data to object
    ''' </summary>
    ''' <typeparam name="T">Type</typeparam>
    ''' <param name="data">Byte data</param>
    ''' <returns>Deserialized object</returns>
    Public Shared Function FromXml(Of T)(ByVal data As Byte()) As T
        Return DirectCast(LoadXmlBytes(data, GetType(T)), T)
    End Function

    ''' <summary>
    ''' Deserialize XML stream to object
    ''' </summary>
    ''' <typeparam name="T">Type</typeparam>
    ''' <param name="input">Stream</param>
    ''' <returns>Deserialized object</returns>
    Public Shared Function FromXml(Of T)(ByVal input As Stream) As T
        Return DirectCast(LoadXmlStream(input, GetType(T)), T)
    End Function

    Public Shared Function FromBinary(Of T)(ByVal data As Byte()) As T
        Return DirectCast(LoadBinaryBytes(data), T)
    End Function

    Public Shared Function FromBinary(Of T)(ByVal filePath As String) As T
        Return DirectCast(LoadBinaryFile(filePath), T)
    End Function

    Private Shared Function LoadXmlFile(ByVal filePath As String, ByVal objType As Type) As Object
        If Not IO.File.Exists(filePath) Then
            Return Nothing
        End If
        Try
            Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(filePath)
            Dim reader As System.IO.StringReader = New System.IO.StringReader(doc.OuterXml)
            Dim serializer As System.Xml.Serialization.XmlSerializer = New XmlSerializer(objType, New System.Type() {GetType(L.ForOwnXmlSerializationVehi)})
            Return serializer.Deserialize(reader)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Private Shared Function LoadXmlBytes(ByVal data As Byte(), ByVal objType As Type) As Object
        If data Is Nothing Then
            Return Nothing
        End If
        Try
            Dim stream As System.IO.MemoryStream = New MemoryStream(data)
            Return LoadXmlStream(stream, objType)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Private Shared Function LoadXmlStream(ByVal input As Stream, ByVal objType As Type) As Object
        If input Is Nothing Then
            Return Nothing
        End If

        Try
            Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            doc.XmlResolver = Nothing
            doc.Load(input)
            Dim xmlData As System.IO.StringReader = New System.IO.StringReader(doc.OuterXml)
            Dim serializer As System.Xml.Serialization.XmlSerializer = New XmlSerializer(objType, New System.Type() {GetType(L.ForOwnXmlSerializationVehi)})
            Return serializer.Deserialize(xmlData)
        Catch ex As System.Exception

            Throw ex
        End Try
    End Function

    Private Shared Function LoadBinaryFile(ByVal filePath As String) As Object
        If Not IO.File.Exists(filePath) Then
            Return Nothing
        End If
        Try
            Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Using stream As System.IO.FileStream = New FileStream(filePath, FileMode.Open)
                Dim result As Object = formatter.Deserialize(stream)

                Return result
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Private Shared Function LoadBinaryBytes(ByVal data As Byte()) As Object
        If data Is Nothing Then
            Return Nothing
        End If
        Try
            Dim stream As System.IO.MemoryStream = New MemoryStream(data)
            Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Return formatter.Deserialize(stream)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Public Shared Sub SaveXml(ByVal obj As Object, ByVal fileName As [String], ByVal folder As [String], ByVal extension As [String])
        Dim xmlText As [String] = ToXml(obj)
        Dim fileRoot As XmlDocument
        If Not Directory.Exists(folder) Then
            Directory.CreateDirectory(folder)
        End If
        fileRoot = New XmlDocument()
        fileRoot.LoadXml(xmlText)
        fileRoot.Save(folder & "/" & fileName & "" & extension)
        fileRoot = Nothing
    End Sub
    Public Shared Sub SaveBinary(ByVal obj As Object, ByVal fileName As [String], ByVal folder As [String], ByVal extension As [String])
        Try
            Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Using stream As System.IO.FileStream = New FileStream(Path.Combine(folder, fileName & ".non" & extension), FileMode.Create)
                formatter.Serialize(stream, obj)
                stream.Close()
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

End Class



End Namespace
