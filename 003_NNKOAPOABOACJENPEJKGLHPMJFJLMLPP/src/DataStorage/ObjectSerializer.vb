Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace DataStorage
Public Class ObjectSerializer

    ''' <summary>
    ''' Builds the serializer for the runtime type of obj, so a derived object is written with its
    ''' own members. L.ForOwnXmlSerializationVehi is registered as an extra known type, and the Load
    ''' methods below register the same type so output from here can be read back. A Nothing obj
    ''' fails at GetType.
    ''' </summary>
    Public Shared Function ToXml(ByVal obj As Object, ByVal xmlFormatting As System.Xml.Formatting) As String
        Dim objType As Type = obj.[GetType]()
        Dim serializer As XmlSerializer = New XmlSerializer(objType, New System.Type() {GetType(L.ForOwnXmlSerializationVehi)})
        Dim textWriter As System.IO.StringWriter = New System.IO.StringWriter()
        Dim xmlWriter As System.Xml.XmlTextWriter = New XmlTextWriter(textWriter)
        xmlWriter.Formatting = xmlFormatting
        xmlWriter.WriteRaw("")
        Dim xsns As New XmlSerializerNamespaces()
        ' An empty prefix mapped to an empty namespace stops the serializer from adding its
        ' default xsi and xsd namespace declarations to the root element.
        xsns.Add("", "")
        serializer.Serialize(xmlWriter, obj, xsns)
        ' The XML text exists only in the StringWriter, so it is read out after Serialize has
        ' written through the XmlTextWriter.
        Dim xmlString As [String] = textWriter.ToString()
        textWriter.Close()
        serializer = Nothing
        xmlWriter = Nothing
        Return xmlString
    End Function

    ''' <summary>
    ''' Compact form with no indentation, which SaveXml relies on before it reparses the text.
    ''' </summary>
    Public Shared Function ToXml(ByVal obj As Object) As String
        Return ToXml(obj, System.Xml.Formatting.None)
    End Function

    ''' <summary>
    ''' Serializes into memory, then copies the bytes into an exact-size array.
    ''' </summary>
    Public Shared Function ToBinary(ByVal obj As Object) As Byte()
        Dim buffer As MemoryStream = New MemoryStream()
        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        formatter.Serialize(buffer, obj)
        ' Serialize leaves the position at the end, so without this rewind Read would copy
        ' nothing.
        buffer.Position = 0
        ' A VB array bound is the last index, so a 120-byte stream gives New Byte(119), which has
        ' 120 elements.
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
        ' When the file does not exist, LoadXmlFile returns Nothing, and the cast turns it into
        ' T's default instead of throwing.
        Return DirectCast(LoadXmlFile(filePath, GetType(T)), T)
    End Function

    ''' <summary>
    ''' Deserialize XML data to object
    ''' </summary>
    ''' <typeparam name="T">Type</typeparam>
    ''' <param name="data">Byte data</param>
    ''' <returns>Deserialized object</returns>
    Public Shared Function FromXml(Of T)(ByVal data As Byte()) As T
        ' A Nothing array gives T's default; otherwise the bytes are parsed as an XML stream.
        Return DirectCast(LoadXmlBytes(data, GetType(T)), T)
    End Function

    ''' <summary>
    ''' Deserialize XML stream to object
    ''' </summary>
    ''' <typeparam name="T">Type</typeparam>
    ''' <param name="input">Stream</param>
    ''' <returns>Deserialized object</returns>
    Public Shared Function FromXml(Of T)(ByVal input As Stream) As T
        ' Reads from the stream's current position and leaves the stream open, so the caller still
        ' owns and closes it.
        Return DirectCast(LoadXmlStream(input, GetType(T)), T)
    End Function

    ''' <summary>
    ''' Only T and the types reachable through its fields may appear in the data; TypeBinder
    ''' enforces this.
    ''' </summary>
    Public Shared Function FromBinary(Of T)(ByVal data As Byte()) As T
        Return DirectCast(LoadBinaryBytes(data, GetType(T)), T)
    End Function

    Public Shared Function FromBinary(Of T)(ByVal filePath As String) As T
        Return DirectCast(LoadBinaryFile(filePath, GetType(T)), T)
    End Function

    ''' <summary>
    ''' The file is parsed into an XmlDocument first and then handed to the serializer as text, so a
    ''' file that is not well-formed XML fails during Load.
    ''' </summary>
    Private Shared Function LoadXmlFile(ByVal filePath As String, ByVal objType As Type) As Object
        If Not IO.File.Exists(filePath) Then
            Return Nothing
        End If
        Try
            Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            ' With no resolver, DTDs and external entities named in the file are not fetched while
            ' the document loads.
            doc.XmlResolver = Nothing
            doc.Load(filePath)
            Dim reader As System.IO.StringReader = New System.IO.StringReader(doc.OuterXml)
            Dim serializer As System.Xml.Serialization.XmlSerializer = New XmlSerializer(objType, New System.Type() {GetType(L.ForOwnXmlSerializationVehi)})
            Return serializer.Deserialize(reader)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps the bytes in a MemoryStream and defers to LoadXmlStream, so byte and stream input
    ''' follow the same parsing path.
    ''' </summary>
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

    ''' <summary>
    ''' The binder is attached before Deserialize so that every type named in the file is checked as
    ''' it is resolved. A missing file returns Nothing.
    ''' </summary>
    Private Shared Function LoadBinaryFile(ByVal filePath As String, ByVal objType As Type) As Object
        If Not IO.File.Exists(filePath) Then
            Return Nothing
        End If
        Try
            Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            formatter.Binder = New TypeBinder(objType)
            Using stream As System.IO.FileStream = New FileStream(filePath, FileMode.Open)
                Dim result As Object = formatter.Deserialize(stream)

                Return result
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same type checks as LoadBinaryFile, but for data that is already in memory.
    ''' </summary>
    Private Shared Function LoadBinaryBytes(ByVal data As Byte(), ByVal objType As Type) As Object
        If data Is Nothing Then
            Return Nothing
        End If
        Try
            Dim stream As System.IO.MemoryStream = New MemoryStream(data)
            Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            formatter.Binder = New TypeBinder(objType)
            Return formatter.Deserialize(stream)
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The XML text is loaded into an XmlDocument and saved from there. The extension is appended
    ''' as given, so it needs its own dot: "cfg", "C:\data", ".xml" gives "C:\data/cfg.xml". The
    ''' folder is created first if it is missing.
    ''' </summary>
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
    ''' <summary>
    ''' Inserts ".non" before the extension, so "cfg" with ".dat" is written as "cfg.non.dat".
    ''' FromBinary(path) must be given that full name. FileMode.Create overwrites an existing file,
    ''' and unlike SaveXml this method does not create the folder.
    ''' </summary>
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

    ' Lets the formatter make only the type asked for and the types its fields hold (their element
    ' and generic argument types too), so data naming any other type is refused before it is made.
    Private Class TypeBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        ''' <summary>
        ''' Filled once by the constructor and only read afterwards by BindToType.
        ''' </summary>
        Private ReadOnly allowed As New List(Of Type)

        Public Sub New(ByVal objType As Type)
            Allow(objType)
        End Sub

        ''' <summary>
        ''' The Contains check comes before the recursion, which ends cycles: for a Node type with a
        ''' field Next As Node, the second visit to Node returns at once. GetElementType is Nothing
        ''' for non-arrays, and the first guard absorbs that.
        ''' </summary>
        Private Sub Allow(ByVal t As Type)
            If t Is Nothing OrElse allowed.Contains(t) Then Return
            allowed.Add(t)
            Allow(t.GetElementType())
            ' Generic arguments are followed, so List(Of Foo) also admits Foo.
            For Each arg As Type In t.GetGenericArguments()
                Allow(arg)
            Next
            ' DeclaredOnly, applied at each level of the base chain, finds private fields that
            ' subclasses cannot see, and each one is found once. The loop ends after Object, whose
            ' BaseType is Nothing.
            While t IsNot Nothing
                For Each field As System.Reflection.FieldInfo In t.GetFields(System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.DeclaredOnly)
                    Allow(field.FieldType)
                Next
                t = t.BaseType
            End While
        End Sub

        ''' <summary>
        ''' Only declared types are listed, so a field declared As Object admits System.Object but
        ''' not the type of the value it actually holds, and a subclass of a field's type is refused
        ''' too. Any refusal throws and aborts the whole deserialization.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
            If t Is Nothing OrElse Not allowed.Contains(t) Then
                Throw New System.Runtime.Serialization.SerializationException("Type not expected here: " & typeName)
            End If
            Return t
        End Function
    End Class

End Class



End Namespace
