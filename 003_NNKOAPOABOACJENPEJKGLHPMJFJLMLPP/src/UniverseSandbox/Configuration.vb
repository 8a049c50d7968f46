' Keeps a registry of named settings and stores them as an XML file, optionally encrypted through
' Crypto. Init must run first, because the file path and encryption flag it sets are used by
' Exists, DeleteFile, Load and Save. Save turns every persistent item into a child element of a
' "configdata" root, in sorted key order. Load reads those elements back and matches each one to a
' registered item by element name. Typed subclasses convert their values through Text, which
' records whether the value changed.
Imports System.Xml


Namespace UniverseSandbox
Public Class Configuration
    Private filePath As String 'filepath
    ''' <summary>
    ''' Keys are lowercased item names, so "Speed" and "speed" are the same key.
    ''' </summary>
    Public Items As New Dictionary(Of String, ConfigItem)
    Private encrypted As Boolean 'encrypt
    Public Sub New()

    End Sub
    Public ReadOnly Property Exists() As Boolean
        Get
            Return FileUtils.FileExists(filePath)
        End Get
    End Property
    Public Sub DeleteFile()
        If FileUtils.FileExists(filePath) Then
            FileUtils.DeleteFile(filePath)
        End If
    End Sub
    ''' <summary>
    ''' a is the file path and b selects the encrypted format; both Load and Save depend on them.
    ''' </summary>
    Public Sub Init(ByVal a As String, ByVal b As Boolean)
        filePath = a
        encrypted = b
    End Sub
    Private Function CreateElement(ByRef a As XmlDocument, ByVal b As String, ByVal e As String) As XmlElement
        Dim c As XmlElement
        c = a.CreateElement(b)
        c.InnerText = e
        Return c
    End Function
    ''' <summary>
    ''' Trims the text and maps the NonEmpty placeholder back to an empty string, so "  Missing
    ''' value " becomes "".
    ''' </summary>
    Private Function CleanValue(ByVal a As String) As String
        If a.Trim = "Missing value" Then Return ""
        Return a.Trim
    End Function
    ''' <summary>
    ''' Gives empty values a visible placeholder, so an element is never written without text.
    ''' </summary>
    Private Shared Function NonEmpty(ByVal a As String) As String
        If a = "" Then
            Return "Missing value"
        End If
        Return a
    End Function
    Public Sub PrintAll()
        Dim err As Boolean = False
        For Each e As KeyValuePair(Of String, ConfigItem) In Items
            Main.DevConsole.Print(Items(e.Key).DisplayName & " = " & Items(e.Key).Value, False)
        Next
    End Sub

    ''' <summary>
    ''' The static timestamp keeps its value between calls, so a notification is sent only when more
    ''' than 60 units of Main.Clock time have passed since the last one.
    ''' </summary>
    Public Sub PeriodicCheck()
        Static lastsethuegid As Double = 0
        If Main.Clock.GetTime() > lastsethuegid + 60 Then
            lastsethuegid = Main.Clock.GetTime()
            Main.Notifier.Notify(Notifications.Kind.Configuration, Notifications.Priority.Low)
        End If
    End Sub
    Public Function HasErrors() As Boolean
        Return False
    End Function
    Public Function IsReadOnly() As Boolean
        Return False
    End Function
    Private Function BuildXml() As XmlDocument
        Dim a As Integer
        Dim b As XmlDocument
        Dim p As XmlElement
        ' With no items the bounds are (-1), which makes an empty array, and the result is an
        ' empty configdata root.
        Dim e(Items.Count - 1) As String
        a = 0
        For Each kvp As KeyValuePair(Of String, ConfigItem) In Items
            e(a) = kvp.Key
            a += 1
        Next
        ' Sorting the keys gives the same element order on every save, whatever order the
        ' dictionary enumerates in.
        Array.Sort(e)
        b = New XmlDocument()
        p = b.CreateElement("configdata")
        For Each n As String In e
            If Items(n).Persistent Then
                ' An empty value is written as "Missing value", and Load reads that text back as
                ' an empty string.
                p.AppendChild(CreateElement(b, n, NonEmpty(Items(n).Value)))
            End If
        Next
        b.AppendChild(p)
        Return b
    End Function
    Public Sub Load()
        Dim ln As XmlNodeList
        Dim cc As XmlNode
        Dim cn As XmlNodeList
        Dim a As XmlDocument
        Dim decrypted As String
        Try
            a = New XmlDocument()
            ' Without a resolver, external entities or DTDs named in the file are not fetched.
            a.XmlResolver = Nothing
            If (encrypted) Then
                decrypted = Crypto.DecryptFile(filePath)
                a.LoadXml(decrypted)
            Else
                a.Load(filePath)
            End If
            cn = CType(a.SelectNodes("/configdata"), XmlNodeList)
            ' The root must appear exactly once; otherwise the error is logged and the items keep
            ' their current values.
            If cn.Count = 1 Then
                ln = CType(cn.Item(0).ChildNodes, XmlNodeList)
            Else
                Main.DevConsole.LogError("Improper configuration file", Nothing)
                Return
            End If
            For Each cc In ln
                ' Saved element names are the lowercased keys, so they match directly; elements
                ' with unknown names are only reported.
                If (Items.ContainsKey(cc.Name)) Then
                    Items(cc.Name).Value = CleanValue(cc.InnerText)
                    ' Assigning through the base Value does not set Changed, and clearing it here
                    ' makes freshly loaded values count as unchanged.
                    Items(cc.Name).ClearChanged()
                Else
                    Main.DevConsole.Print("Config setting no longer used: " & cc.Name, False)
                End If
            Next
        Catch ex As Exception
            ' A missing file, malformed XML or failed decryption ends up here and leaves any items
            ' not yet read at their previous values.
            Main.DevConsole.LogError("Improper configuration file", ex)
        End Try
    End Sub
    Public Sub Save()
        Try
            Dim io As XmlDocument = BuildXml()
            If (encrypted) Then
                ' In encrypted mode the XML is first written to an in-memory string, because
                ' Crypto.EncryptToFile takes text rather than a document.
                Dim stringWriter As New System.IO.StringWriter()
                Dim xmlTextWriter As New XmlTextWriter(stringWriter)
                io.WriteTo(xmlTextWriter)
                Crypto.EncryptToFile(stringWriter.ToString, filePath)
            Else
                io.Save(filePath)
            End If
        Catch ex As Exception
            Main.DevConsole.LogError("Cannot save configuration file " & filePath, ex)
        End Try
    End Sub
    Public Function AddString(ByVal a As String) As ConfigString
        Dim o As ConfigString
        o = New ConfigString
        o.Init(a, "string")
        Items.Add(o.Name, CType(o, ConfigItem))
        Return o
    End Function
    Public Function AddDouble(ByVal a As String) As ConfigDouble
        Dim o As ConfigDouble
        o = New ConfigDouble
        o.Init(a, "double")
        Items.Add(o.Name, CType(o, ConfigItem))
        Return o
    End Function
    Public Function AddBoolean(ByVal a As String) As ConfigBoolean
        Dim o As ConfigBoolean
        o = New ConfigBoolean
        o.Init(a, "boolean")
        Items.Add(o.Name, CType(o, ConfigItem))
        Return o
    End Function
    ''' <summary>
    ''' b becomes the initial value text. Dictionary.Add throws if another item already has the same
    ''' lowercased name.
    ''' </summary>
    Public Function Add(ByVal a As String, ByVal b As String) As ConfigItem
        Dim o As ConfigItem
        o = New ConfigItem
        o.Init(a, b)
        Items.Add(o.Name, o)
        Return o
    End Function
End Class
End Namespace

Namespace UniverseSandbox
Public Class ConfigItem

    Public Persistent As Boolean
    Public Sub New()

    End Sub

    ''' <summary>
    ''' True once Text has been set to a value that differs from the current one, until ClearChanged
    ''' or Init resets it.
    ''' </summary>
    Public ReadOnly Property Changed() As Boolean
        Get
            Return mChanged
        End Get
    End Property

    Public Property Text() As String
        Get
            Return mValue
        End Get
        Set(ByVal a As String)
            If (a <> mValue) Then
                mChanged = True
            End If
            mValue = a
        End Set
    End Property
    Public Property Value() As String
        Get
            Return mValue
        End Get
        Set(ByVal a As String)
            ' Unlike Text, this setter never sets the changed flag.
            mValue = a
        End Set
    End Property
    Private mValue As String
    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal a As String)
            mName = a
        End Set
    End Property
    Private mName As String
    Public Property DisplayName() As String
        Get
            Return mDisplayName
        End Get
        Set(ByVal a As String)
            mDisplayName = a
        End Set
    End Property
    Private mDisplayName As String
    Private mChanged As Boolean
    Public Sub ClearChanged()
        mChanged = False
    End Sub
    ''' <summary>
    ''' The key is stored lowercased while DisplayName keeps the original casing for PrintAll; new
    ''' items are persistent by default.
    ''' </summary>
    Public Sub Init(ByVal a As String, ByVal b As String)
        mChanged = False
        mValue = b
        mName = a.ToLower
        mDisplayName = a
        Persistent = True
    End Sub
End Class

Public Class ConfigDouble
    Inherits ConfigItem

    Public Sub New()

    End Sub
    Public Shadows Property Value() As Double
        Get
            ' An empty string reads as 0. Any other non-numeric text makes CDbl throw.
            If (Text = "") Then
                Return 0
            End If
            Return CDbl(Text)
        End Get
        Set(ByVal a As Double)
            ' For example, setting 2.5 stores the text "2.5" in the current culture and sets
            ' Changed if the old text was different.
            Text = a.ToString
        End Set
    End Property
End Class

Public Class ConfigBoolean
    Inherits ConfigItem

    Public Sub New()

    End Sub

    Public Shadows Property Value() As Boolean
        Get
            Return TextUtils.ParseBool(Text)
        End Get
        Set(ByVal a As Boolean)
            ' Stores "True" or "False", and the getter parses it back through TextUtils.ParseBool.
            Text = a.ToString
        End Set
    End Property
End Class
End Namespace
