Imports System.Xml

Namespace Squishy

    Public Class Settings


        ''' <summary>
        ''' The node this setting represents
        ''' </summary>
        Private _node As XmlNode


        ''' <summary>
        ''' A setting can't be made without a node
        ''' </summary>
        Private Sub New()
            Throw New Exception(x("0b4dbb524792497a80129bc2899a9f2afd690dc42fa646999d1ecdc9f75b5ab8"))
        End Sub


        ''' <summary>
        ''' Creates a new Setting instance from a given XmlNode
        ''' </summary>
        ''' <param name="node">The node from which the instance will be created</param>
        Public Sub New(ByVal node As XmlNode)
            If node Is Nothing Then Throw New Exception("Can't construct from null!")
            _node = node
        End Sub


        ''' <summary>
        ''' Gets the name of a setting
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return _node.Name
            End Get
        End Property

        ''' <summary>
        ''' Gets the amount of child settings of this setting, optionally only counting unique names
        ''' </summary>
        ''' <param name="onlyUnique">True if only unique names should be counted</param>
        ''' <returns>The amount of child settings if they exist, or 0</returns>
        Public Function GetChildCount(ByVal onlyUnique As Boolean) As Integer
            Dim l As IList(Of String) = GetChildNames(onlyUnique)
            If l IsNot Nothing Then Return l.Count Else Return 0
        End Function


        ''' <summary>
        ''' Enumerates the names of all children of this setting
        ''' </summary>
        ''' <param name="onlyUnique">True if each name should be listed only once</param>
        ''' <returns>A sorted list of the names of the child settings, or Nothing if there are none</returns>
        Public Function GetChildNames(ByVal onlyUnique As Boolean) As IList(Of String)
            Dim names As List(Of String)
            ' ChildNodes holds every node type, so text or comment nodes are listed under their
            ' XML names too. Returns Nothing rather than an empty list; GetChildCount turns that
            ' into 0.
            If _node.ChildNodes.Count = 0 Then Return Nothing
            If onlyUnique Then
                names = New List(Of String)
                Dim name As String
                For Each node As System.Xml.XmlNode In _node.ChildNodes
                    name = node.Name
                    ' This is a linear lookup, so the unique listing grows with the square of the
                    ' child count.
                    If Not names.Contains(name) Then
                        names.Add(name)
                    End If
                Next
            Else
                names = New List(Of String)
                For Each node As System.Xml.XmlNode In _node.ChildNodes
                    names.Add(node.Name)
                Next
            End If
            ' The list is sorted either way, so its order can differ from the document order
            ' GetChildren returns.
            names.Sort()
            Return names
        End Function

        ''' <summary>
        ''' Gets a list of Settings representing children of this instance
        ''' </summary>
        ''' <returns>The children of this instance</returns>
        Public Function GetChildren() As IList(Of Settings)
            ' Returns Nothing, not an empty list, when there are no children.
            If GetChildCount(False) = 0 Then Return Nothing
            Dim l As New List(Of Settings)
            Dim n As System.Xml.XmlNode
            For i = 0 To _node.ChildNodes.Count - 1
                n = _node.ChildNodes(i)
                l.Add(New Settings(n))
            Next
            Return l
        End Function


        ''' <summary>
        ''' Selects the child settings with the given name. XmlNamespaceManagers not supported.
        ''' </summary>
        ''' <param name="path">The name of the child settings.</param>
        ''' <returns>A list of the matching child settings</returns>
        Public Function SelectSettings(ByVal path As String) As IList(Of Settings)
            ' Allowing only letters and digits keeps the path a single child name, so no XPath
            ' axes, predicates or separators get through.
            For Each c As Char In path
                If Not Char.IsLetterOrDigit(c) Then
                    Throw New Exception(x("1d383663741b4cc99c3a90b6ed39fb80a5cf95affbae44dfa5df737e3a544d69"))
                End If
            Next c

            Dim nodes As XmlNodeList = _node.SelectNodes(path)
            Dim len As Integer = nodes.Count
            Dim ds As List(Of Settings) = New List(Of Settings)
            For Each n As XmlNode In nodes
                ds.Add(New Settings(n))
            Next n
            Return ds
        End Function

        ''' <summary>
        ''' Gets the amount of settings returned if <see cref="SelectSettings">SelectSettings</see>
        ''' was called with the same parameter. Faster than selecting a list of settings, and then calling the Count property
        ''' </summary>
        ''' <param name="path">The name of the child settings to count</param>
        ''' <returns>The number of children that will be returned if the same path is given to <see cref="SelectSettings">SelectSettings</see></returns>
        Public Function CountSettings(ByVal path As String) As Integer
            For Each c As Char In path
                If Not Char.IsLetterOrDigit(c) Then
                    Throw New Exception(x("af608cbe8f8448439e00938b83afe2c474bc6ddbf29446d4afb5ac226d968a0f"))
                End If
            Next c

            Return _node.SelectNodes(path).Count
        End Function


        ''' <summary>
        ''' Gets or sets the value of this instance, or an empty string if it doesn't exist
        ''' </summary>
        Public Property StringValue() As String
            Get
                ' The value lives in one attribute of the node. A missing attribute reads as "".
                If _node.Attributes Is Nothing Then Return ""
                Dim f As XmlNode = _node.Attributes.GetNamedItem(x("510267d4ef8d469d80e80fab204b23e05c6fb889591e422fb3fad5caee14d8b6"))
                If f IsNot Nothing Then Return f.Value
                Return ""
            End Get
            Set(ByVal value As String)
                Dim f As XmlNode = _node.Attributes.GetNamedItem(x("5a627e73afb640faa7e5dac3f8a795bff977901ae5b04996a568bf55df5a9f65"))
                ' In VB, Nothing equals "", so both remove the attribute instead of storing an
                ' empty one. Clear relies on empty and missing values looking the same.
                If value = "" Then
                    If f IsNot Nothing Then
                        _node.Attributes.RemoveNamedItem(x("133045702ed34d52891ddc1157153d9fa3a8a300df214019b817c65ba39dd290"))
                    End If
                    Return
                End If
                If f Is Nothing Then
                    f = _node.Attributes.Append(_node.OwnerDocument.CreateAttribute(x("e5b3c411e76e4cab8169a860b680b461e4ef65b493ab4d7f8856b32c03713f70")))
                End If
                f.Value = value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets the value of this instance as an integer or 0 if it hasn't been set or can't be parsed
        ''' </summary>
        Public Property IntegerValue() As Integer
            Get
                Dim i As Integer
                ' A failed parse leaves i at 0. ToString and TryParse both use the current
                ' culture.
                Integer.TryParse(StringValue, i)
                Return i
            End Get
            Set(ByVal value As Integer)
                StringValue = value.ToString
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets the value of this instance as a bool or False if it hasn't been set or can't be parsed
        ''' </summary>
        Public Property BooleanValue() As Boolean
            Get
                Dim b As Boolean
                ' ToString writes True or False. TryParse ignores case, so "true" reads back, but
                ' "1" gives False.
                Boolean.TryParse(StringValue, b)
                Return b
            End Get
            Set(ByVal value As Boolean)
                StringValue = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the value of this instance as a single or 0 if it hasn't been set or can't be parsed
        ''' </summary>
        Public Property SingleValue() As Single
            Get
                Dim s As Single
                Single.TryParse(StringValue, s)
                Return s
            End Get
            Set(ByVal value As Single)
                ' The value is written with the current culture's decimal separator, e.g. 1.5
                ' becomes "1,5" under a decimal-comma culture.
                StringValue = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' Gets a setting from this one, creating it if it does not exist
        ''' </summary>
        ''' <param name="path">The path to the setting, to query add # and then a number to load a specific node. 1 is implied if no number is present, and if a part ends in # a new node is added after the existing ones.</param>
        ''' <returns>The setting, or Nothing if the path is invalid</returns>
        Default Public ReadOnly Property Item(ByVal path As String) As Settings
            Get
                Dim cn As XmlNode = Nothing
                Dim separators() As Char = New Char() {"/"c, "\"c}
                ' Leading and trailing separators are dropped, so "/a/b/" and "a\b" address the
                ' same setting.
                path = path.Trim(separators)
                Dim ss() As String = path.Split(separators)
                Dim cs As XmlNode = _node
                Dim n As String
                Dim i As Integer
                For Each s As String In ss
                    Dim hash As Integer = s.IndexOf("#"c)
                    If s = "" OrElse hash = 0 Then Return Nothing

                    If hash = -1 Then 'no setting qualifier
                        n = s
                        i = 1
                    Else 'setting qualifier
                        n = s.Substring(0, hash)
                        Dim num As String = s.Substring(hash + 1)
                        If num = "" Then
                            ' "a#" asks for one past the count CountSettings gives, so the loop
                            ' below appends a new element.
                            i = CountSettings(n) + 1
                        Else
                            If Not Integer.TryParse(num, i) OrElse i < 1 Then Return Nothing
                        End If
                    End If

                    For Each c As Char In n
                        If Not Char.IsLetterOrDigit(c) Then
                            ' Elements for earlier parts of the path have already been created by
                            ' now and stay in the document.
                            Return Nothing
                        End If
                    Next c

                    ' The name was checked above before being placed in the query.
                    Dim query As String = String.Format(x("e20d5d7702b44fab8a9802c4bb53b0d206f86a396a0a42e0a7e59b704743d91f"), n, i)
                    cn = cs.SelectSingleNode(query)
                    ' Elements are appended until the i-th one exists, e.g. "a#3" with one
                    ' existing a appends two more.
                    Do While cn Is Nothing
                        Dim e As XmlElement = cs.OwnerDocument.CreateElement(n)
                        cs.AppendChild(e)
                        cn = cs.SelectSingleNode(query)
                    Loop

                    cs = cn
                Next s

                Return New Settings(cs)
            End Get
        End Property


        ''' <summary>
        ''' Checks if this setting and all children have valid names (alphanumeric)
        ''' </summary>
        ''' <returns>True if this setting and all children have valid names, False if not</returns>
        Public Function IsValid() As Boolean
            For Each c As Char In Name()
                If Not Char.IsLetterOrDigit(c) Then Return False
            Next c

            ' This guard is needed because GetChildren returns Nothing when there are no children.
            If GetChildCount(False) = 0 Then Return True
            For Each s As Settings In GetChildren()
                If Not s.IsValid Then Return False
            Next s

            Return True
        End Function

        ''' <summary>
        ''' Removes all child settings that have no value and no children, and this setting too if it ends up empty
        ''' </summary>
        Public Sub Clear()
            ' Children are pruned first, so a parent left empty by that pruning is removed in the
            ' same pass. GetChildren returns a separate list, so removals don't disturb the loop.
            If GetChildCount(False) <> 0 Then
                For Each s In GetChildren()
                    s.Clear()
                Next s
            End If

            ' Only the value attribute counts; other attributes don't keep a setting.
            If GetChildCount(False) = 0 AndAlso StringValue = "" Then
                Remove()
            End If
        End Sub


        ''' <summary>
        ''' Removes this setting from its parent, or doesn't do anything if it doesn't have a parent XmlNode
        ''' </summary>
        Public Sub Remove()
            ' A detached node has no parent, so this does nothing for it.
            If _node.ParentNode Is Nothing Then Return
            _node.ParentNode.RemoveChild(_node)
        End Sub

        ''' <summary>
        ''' Removes all children and attributes of the underlying node
        ''' </summary>
        Public Sub RemoveAll()
            ' XmlNode.RemoveAll drops attributes too, so the value is cleared along with the
            ' children.
            _node.RemoveAll()
        End Sub

    End Class

End Namespace
