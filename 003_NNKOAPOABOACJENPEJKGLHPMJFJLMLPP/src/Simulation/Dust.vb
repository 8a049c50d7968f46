' Keeps an ordered list of DustGroup slots and forwards each operation to them, mostly to the
' groups whose GetGroupId matches a given id. Removal methods dispose groups but leave them in the
' list, so many loops also check InUse. Other loops act on every slot whether in use or not. XML
' serialization writes only in-use groups through Groups, and loading replaces the whole list and
' then rebuilds each group's vertices.
Namespace Simulation
<System.Xml.Serialization.XmlRoot("dust")> Public Class Dust

 ''' <summary>
 ''' A slot's position here is the index that NewItem passes to SetIndex, and Element addresses
 ''' slots by that position.
 ''' </summary>
 <System.Xml.Serialization.XmlIgnore()> Private groupList As List(Of DustGroup)

    ''' <summary>
    ''' The getter always reports the running build's version. The setter discards its value but
    ''' must exist, because XmlSerializer only handles public properties that have both get and set.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("version")> _
    Public Property Version As String
        Get
            Return BuildInfo.GetVersion()
        End Get
        Set(value As String)

        End Set
    End Property

    ''' <summary>
    ''' Output is compacted. With slots 0 to 2 and slot 1 not in use, two elements are written, and
    ''' after loading they sit at indices 0 and 1.
    ''' </summary>
    <Xml.Serialization.XmlElement("group")> _
    Property Groups() As DustGroup()
        Get
            Dim toRet As New List(Of DustGroup)
            For i As Integer = 0 To LastIndex()
                If groupList(i).InUse Then toRet.Add(groupList(i))
            Next

            Return toRet.ToArray
        End Get
        Set(value As DustGroup())
            groupList = New List(Of DustGroup)(value)
            ' Runs after the list is replaced so loaded groups get vertex data before use.
            InitVertices()
        End Set
    End Property

    Sub New()
        ' Runs before any group exists, including when XmlSerializer constructs the object.
        AppInit.Current.EnsureInitialized()
        groupList = New List(Of DustGroup)
    End Sub

    Default Public Property Element(ByVal index As Integer) As DustGroup
        Get
            ' Slots that are no longer in use are still reachable here.
            If index < 0 Or index > groupList.Count - 1 Then Throw New System.IndexOutOfRangeException()
            Return groupList(index)
        End Get
        Set(value As DustGroup)
            If index < 0 Or index > groupList.Count - 1 Then Throw New System.IndexOutOfRangeException()
            groupList(index) = value
        End Set
    End Property

    Sub Add(ByVal info As DustGroup)
        ' Nothing is ignored here. Unlike NewItem, this does not call SetIndex on the group.
        If info IsNot Nothing Then groupList.Add(info)
    End Sub

    Function NewItem() As DustGroup
        Dim item As New DustGroup()
        groupList.Add(item)
        Dim index As Integer = groupList.IndexOf(item)
        ' Records the group's own slot position in the group itself.
        item.SetIndex(index)
        Return item
    End Function

    Sub RemoveForGroup(ByVal id As Integer)
        For i As Integer = 0 To LastIndex()
            ' Disposes every in-use group with the id, and the disposed entries stay in the list.
            If groupList(i).InUse AndAlso groupList(i).GetGroupId() = id Then groupList(i).Dispose()
        Next
    End Sub

    Function GetIndexForMesh(ByVal index As Integer) As Integer
        ' Scans from the end, so the highest matching slot wins. With ids 5, 7, 5, 9, an argument
        ' of 5 returns 2, and no match returns -99.
        For i As Integer = LastIndex() To 0 Step -1
            If groupList(i).InUse AndAlso groupList(i).GetGroupId() = index Then Return i
        Next

        Return -99
    End Function

    Sub RemoveMeshForGroup(id As Integer)
        Dim index As Integer = GetIndexForMesh(id)

        ' Disposes at most one group, unlike RemoveForGroup.
        If index <> -99 Then groupList(index).Dispose()
    End Sub

    Sub DeleteAll()
        For i As Integer = 0 To LastIndex()
            groupList(i).DeleteAll()
        Next
    End Sub

    Sub PreSave()
        For i As Integer = 0 To LastIndex()
            groupList(i).PreSave()
        Next
    End Sub

    Sub SavePhys(id As Integer)
        For i As Integer = 0 To LastIndex()
            ' Does not check InUse. Physics is stored before the vertices are reinitialized.
            If groupList(i).GetGroupId() = id Then
                groupList(i).StorePhysics()
                groupList(i).InitVertices(False)
            End If
        Next
    End Sub

    Sub LoadPhys(id As Integer)
        For i As Integer = 0 To LastIndex()
            If groupList(i).GetGroupId() = id Then
                ' Restores first so that RefreshMesh reflects the restored physics.
                groupList(i).RestorePhysics()
                groupList(i).RefreshMesh()
            End If
        Next
    End Sub

    Sub ApplyTransform(ByVal index As Integer, b As Vectors.Vector3D, ByVal e As Vectors.Vector3D, f As MTV3D65.TV_3DMATRIX)
        For i As Integer = 0 To LastIndex()
            ' Like MoveBy, this does not check InUse.
            If groupList(i).GetGroupId() = index Then groupList(i).ApplyTransform(b, e, f)
        Next
    End Sub

    Sub MoveBy(ByVal index As Integer, b As Vectors.Vector3D)
        For i As Integer = 0 To LastIndex()
            If groupList(i).GetGroupId() = index Then groupList(i).MoveBy(b)
        Next
    End Sub

    Sub SetForce(ByVal index As Integer, b As Double)
        For i As Integer = 0 To LastIndex()
            If groupList(i).GetGroupId() = index AndAlso groupList(i).InUse Then groupList(i).SetForce(b)
        Next
    End Sub

    ''' <summary>
    ''' This overload affects every in-use group. The overload that takes an index affects only
    ''' matching in-use groups.
    ''' </summary>
    Sub SetForce(b As Double)
        For i As Integer = 0 To LastIndex()
            If groupList(i).InUse Then groupList(i).SetForce(b)
        Next
    End Sub

    Sub SetRadius(b As Vectors.Vector3D)
        For i As Integer = 0 To LastIndex()
            If groupList(i).InUse Then groupList(i).SetRadius(b)
        Next
    End Sub

    Sub SetRadius(ByVal index As Integer, b As Vectors.Vector3D)
        For i As Integer = 0 To LastIndex()
            If groupList(i).GetGroupId() = index AndAlso groupList(i).InUse Then groupList(i).SetRadius(b)
        Next
    End Sub

    Sub SetSpread(b As Double)
        For i As Integer = 0 To LastIndex()
            ' Also reaches slots that are not in use, as do SetAllStatic, NextTime, InitVertices,
            ' InitIndices, DeleteAll and PreSave.
            groupList(i).SetSpread(b)
        Next
    End Sub

    Sub SetAllStatic()
        For i As Integer = 0 To LastIndex()
            groupList(i).SetStatic()
        Next
    End Sub

    Sub SetStatic(ByVal index As Integer)
        For i As Integer = 0 To LastIndex()
            If groupList(i).GetGroupId() = index AndAlso groupList(i).InUse Then groupList(i).SetStatic()
        Next
    End Sub

    Sub NextTime()
        For i As Integer = 0 To LastIndex()
            groupList(i).NextTime()
        Next
    End Sub

    Sub InitVertices()
        For i As Integer = 0 To LastIndex()
            groupList(i).InitVertices(False)
        Next
    End Sub

    Sub InitIndices()
        For i As Integer = 0 To LastIndex()
            groupList(i).InitIndices()
        Next
    End Sub

    Sub DisposeAll()
        For Each info As DustGroup In groupList
            info.Dispose()
        Next
        ' Clearing after disposing leaves NumGroupSlots at 0, while RemoveForGroup keeps its
        ' entries.
        groupList.Clear()
    End Sub

    Sub SetPaused(ByVal index As Integer, ByVal value As Boolean)
        For i As Integer = 0 To LastIndex()
            If groupList(i).InUse AndAlso groupList(i).GetGroupId() = index Then
                groupList(i).SetPaused(value)
            End If
        Next
    End Sub

    Function GetNumVerts() As Integer
        Dim sizeAll As Integer = 0
        For i As Integer = 0 To LastIndex()
            ' Only in-use groups count toward the total.
            If groupList(i).InUse Then sizeAll += groupList(i).VertexCount()
        Next
        Return sizeAll
    End Function

    Function GetNumGroups() As Integer
        Dim amount As Integer = 0
        For i As Integer = 0 To LastIndex()
            ' With three slots and one not in use, this returns 2 while NumGroupSlots returns 3.
            If groupList(i).InUse Then amount += 1
        Next
        Return amount
    End Function

    Private Function LastIndex() As Integer
        ' Returns -1 for an empty list, so every For loop runs zero times.
        Return groupList.Count - 1
    End Function

    Function NumGroupSlots() As Integer
        Return groupList.Count
    End Function

End Class
End Namespace
