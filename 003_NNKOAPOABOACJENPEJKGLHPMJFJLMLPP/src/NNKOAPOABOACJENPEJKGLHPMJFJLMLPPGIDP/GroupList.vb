' Stacks GroupItem rows vertically inside Content and keeps exactly one of them checked. YPos
' holds the y at which the next appended row goes. Each added row has its Clicked event routed to
' OnGroupClicked, which checks that row, stores it in SelectedGroup and raises SelectionChanged.
' When the click was a double click, it also raises GroupActivated. Clear detaches those handlers
' and resets the position and the selection.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class GroupList
    Inherits LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA

    Public Event GroupActivated As GroupActivatedHandler
    Public Event SelectionChanged As SelectionChangedHandler
    ''' <summary>
    ''' The running bottom of the stack. AddGroup and InsertGroup advance it, and Clear resets it to
    ''' 0.
    ''' </summary>
    Private YPos As Integer = 0
    Public SelectedGroup As GroupItem

    Public Sub Clear()
        ' Handlers are removed before DDJBJOPDMHCJHCEEKGEHMFBAPPDGEMCKFKDC runs, while the rows
        ' can still be enumerated from Content.
        For Each Group As GroupItem In Me.Content.Controls
            RemoveHandler Group.Clicked, AddressOf OnGroupClicked
        Next
        DDJBJOPDMHCJHCEEKGEHMFBAPPDGEMCKFKDC()
        YPos = 0
        SelectedGroup = Nothing
        RaiseEvent SelectionChanged()
    End Sub

    Public Sub AddGroup(Group As GroupItem, Optional multiline As Boolean = False)
        Me.Content.Controls.Add(Group)

        AddHandler Group.Clicked, AddressOf OnGroupClicked
        ' Width is the list width minus 20, height is 20 by default, and Multiline may then grow
        ' it.
        Group.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Size.x - 20, 20)
        If multiline Then Group.Multiline = True
        ' YPos advances by the row's actual height. For example, rows 20 and 60 tall move YPos
        ' from 0 to 20 and then to 80.
        Group.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, YPos)
        YPos = YPos + Group.Size.y
    End Sub

    Public Sub InsertGroup(Group As GroupItem)
        ' Existing rows move down 20 before the new one is added, so the new row is not shifted.
        ' The 20-pixel step assumes the inserted row is one line tall.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2416) Then
            For Each ctrl As GroupItem In Me.Content.Controls
                ctrl.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ctrl.Position.x, ctrl.Position.y + 20)
            Next

            Me.Content.Controls.Add(Group)

            AddHandler Group.Clicked, AddressOf OnGroupClicked
            Group.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Size.x - 20, 20)
            Group.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            YPos = YPos + 20
        End If
    End Sub

    Public ReadOnly Property IsMouseOver As Boolean
        Get
            ' The result is True only when the list's own area passes the check and one of its
            ' rows also passes.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM(Me.Location, Me.Size) Then
                For Each ctrl As GroupItem In Me.Content.Controls
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM(ctrl.Location, ctrl.Size) Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    Public Sub SelectGroup(groupName As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2420) Then
            ' Every row whose name matches is processed, so with duplicate names the last match
            ' becomes SelectedGroup. Unlike a click, no SelectionChanged is raised.
            For Each GroupControl As GroupItem In Me.Content.Controls
                If GroupControl.GroupName = groupName Then
                    HighlightGroup(GroupControl)
                    Me.SelectedGroup = GroupControl

                    ' For a row below the visible bottom, the value passed is Position.y − list
                    ' height + row height. For example, 200 − 100 + 20 gives 120. A row above the
                    ' top passes its own Position.y.
                    If GroupControl.Location.y > Me.Location.y + Me.Size.y - 1 Then
                        Me.BGAOEIFBCMAFDNCJJKCMMDDFBKCFMBJMHOAC(GroupControl.Position.y - Me.Size.y + GroupControl.Size.y, False)
                    ElseIf GroupControl.Location.y < Me.Location.y Then
                        Me.BGAOEIFBCMAFDNCJJKCMMDDFBKCFMBJMHOAC(GroupControl.Position.y, False)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub HighlightGroup(Group As GroupItem)
        ' Unchecking every row before checking the given one keeps exactly one row checked.
        For Each GroupControl As GroupItem In Me.Content.Controls
            GroupControl.Button.Checked = False
        Next
        Group.Button.Checked = True
    End Sub

    Public Sub OnGroupClicked(Group As GroupItem, doubleClick As Boolean)
        HighlightGroup(Group)
        SelectedGroup = Group
        RaiseEvent SelectionChanged()
        ' On a double click, SelectionChanged is raised first, so listeners see the new selection
        ' before GroupActivated.
        If doubleClick Then RaiseEvent GroupActivated(Group)
    End Sub

    Public Delegate Sub SelectionChangedHandler()
    Public Delegate Sub GroupActivatedHandler(ByVal item As GroupItem)

End Class
End Namespace
