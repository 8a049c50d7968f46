' Tracks which body ids are selected, with -99 meaning no id. A single selection is held in
' primaryId, usually with idList empty. A multi-selection is held in idList with primaryId
' cleared. AddToSelection moves from single to multi, and Prune falls back to single or empty.
' SelectedId, Deselect and AddToSelection record the previous ids in the selection history.
' Changes set a flag that callers read through HasChanged and clear with ResetChanged.
Imports System.ComponentModel
Imports System.IO.Compression
Imports SlimDX.Direct3D9
Imports Squid
Imports System.Collections.Concurrent

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class Selection
    Dim primaryId As Integer
    Dim idList() As Integer
    Dim changed As Boolean
    
    

    Public Sub New()
        MyBase.New()
       
        primaryId = -99
        idList = New Integer() {}
        changed = True
    End Sub

    
    
    Public Sub Clear()
        ClearPrimary()
        ClearAll()

    End Sub

    Public Sub ClearPrimary()
        changed = True
        primaryId = -99
        
        Globals.Gui.Panels.ObjectInfo.SelectedId = primaryId
        Globals.Scene.HoverActive = False
        Globals.Scene.HoverId = -99
    End Sub


    Public Sub SetSelection(ByVal ids As Integer())
        idList = ids
        Prune()
    End Sub


    Public ReadOnly Property HasSelection() As Boolean
        Get
            If idList.Length > 0 Or primaryId <> -99 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property PrimaryExists() As Boolean
        Get
            Return Globals.Bodies.Exists(primaryId)
        End Get
    End Property

    Public Property SelectedId() As Integer
        Get
            Return primaryId
        End Get
        Set(ByVal value As Integer)
            ' The old selection is recorded before it is replaced, so the history holds the state
            ' being left. The list is then emptied and value becomes the primary.
            changed = True
            Globals.SelectionHistory.Record(GetSelectedIds())
            ClearAll()
            SelectPrimary(value)
        End Set
    End Property

    Public ReadOnly Property HasChanged() As Boolean
        Get
            Return changed
        End Get
    End Property

    Public Sub ResetChanged()
        changed = False
    End Sub

    Private Sub SelectPrimary(ByVal id As Integer)
        primaryId = id
        Globals.Gui.Panels.ObjectInfo.SelectedId = id
        changed = True
        
    End Sub


    Public ReadOnly Property IsSingleSelection() As Boolean
        Get
            If IsMultiSelection = False And primaryId <> -99 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property IsMultiSelection() As Boolean
        Get
            If idList.Length > 1 Then
                Return True
            End If
            Return False
        End Get
    End Property


    Public ReadOnly Property SelectedIds() As Integer()
        Get
            Return idList
        End Get
    End Property
    Public Function SelectionCount() As Integer
        Return idList.Length
    End Function
    Public Function IsSelected(ByVal TestEntry As Integer) As Boolean
        If IsMultiSelection = False And TestEntry = primaryId Then
            Return True
        End If
        Dim entry As Integer
        For Each entry In idList
            If entry = TestEntry Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub ClearAll()
        changed = True
        idList = New Integer() {}
        
        Globals.Scene.HoverActive = False
        Globals.Scene.HoverId = -99


    End Sub


    Public Sub Deselect(ByVal NPCID As Integer)
        If NPCID = -99 Then
            Exit Sub
        End If
        If IsSelected(NPCID) Then
            Globals.SelectionHistory.Record(GetSelectedIds())

            changed = True

            ' Only the first match is marked with -99, so Prune can drop it. When the selection is
            ' only a primary, idList is empty and the loop does not run. Prune then finds nothing
            ' and clears everything.
            For i = 0 To idList.GetUpperBound(0)
                If idList(i) = NPCID Then
                    idList(i) = -99
                    Exit For
                End If
            Next
            Prune()
        End If

    End Sub


    ''' <summary>
    ''' Keeps ids that are not -99 and whose bodies still exist. Example: {5, -99, 7} with both
    ''' bodies present gives {5, 7}, which replaces idList. If only 7 exists, the result {7} goes
    ''' through SelectedId, which makes 7 the primary with an empty list.
    ''' </summary>
    Public Sub Prune()
        Dim i As Integer
        Dim tempArr(-1) As Integer
        For i = 0 To idList.GetUpperBound(0)
            If idList(i) <> -99 Then
                If Globals.Bodies.Exists(idList(i)) Then

                    ReDim Preserve tempArr(tempArr.GetUpperBound(0) + 1)
                    tempArr(tempArr.GetUpperBound(0)) = idList(i)
                End If
            End If
        Next i
        If tempArr.GetUpperBound(0) = 0 Then
            SelectedId = tempArr(0)
            Exit Sub
        End If

        If tempArr.GetUpperBound(0) = -1 Then
            ClearAll()
            ClearPrimary()
            Exit Sub
        End If
        idList = tempArr
        
    End Sub


    Public Function GetSelectedIds() As Integer()
        ' A multi-selection returns idList itself, so callers share the live array. A lone primary
        ' is returned in a new one-element array, and only while its body exists.
        If IsMultiSelection Then 'more than 1
            Return idList
        ElseIf (PrimaryExists) Then
            Dim lonelyTarget(0) As Integer
            lonelyTarget(0) = primaryId
            Return lonelyTarget
        End If
        Dim test(-1) As Integer
        Return test

    End Function

    Public Sub AddToSelection(ByVal NPCID As Integer)
        If NPCID = -99 Then Exit Sub
        ' Outside a multi-selection, the list is rebuilt from the primary, so the current single
        ' selection becomes the first element before the new id is added.
        If IsMultiSelection = False Then
            If PrimaryExists Then
                ReDim idList(0)
                idList(0) = primaryId
            Else
                ReDim idList(-1)
            End If
        End If

        Globals.Gui.Panels.ObjectInfo.ClearHighlight()

        For NPCscan = 0 To idList.GetUpperBound(0)

            If idList(NPCscan) = NPCID Then
                Exit Sub
            End If
        Next NPCscan

        ' The changed flag and the history are touched only after the duplicate check passes.
        changed = True
        Globals.SelectionHistory.Record(GetSelectedIds())


        Dim oldUpper As Integer = idList.GetUpperBound(0)
        ReDim Preserve idList(oldUpper + 1)
        idList(oldUpper + 1) = NPCID

        ' Example: with primary 4, adding 9 gives {4, 9} and clears the primary. From an empty
        ' selection, adding 9 gives {9} and makes 9 the primary.
        If oldUpper = -1 Then

            SelectPrimary(NPCID)
        Else

            ClearPrimary()

        End If


    End Sub


End Class
End Namespace
