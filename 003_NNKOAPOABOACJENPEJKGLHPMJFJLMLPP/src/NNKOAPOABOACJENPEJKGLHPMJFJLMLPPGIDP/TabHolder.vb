Imports MTV3D65
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' This class makes creating tabs easier. 
''' </summary>
Public Class TabHolder
    Inherits LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA
    ''' <summary>
    ''' Insertion order is kept: layout, FirstSegment and GetSegement all walk the list in the order
    ''' tabs were added.
    ''' </summary>
    Private _segments As ArrayList
    Private _indicator As Squid.Frame
    ''' <summary>
    ''' The indicator is added lazily on the first selection. Clear resets this so it is added again
    ''' after the holder is emptied.
    ''' </summary>
    Private _indicatorAdded As Boolean
    Private _selectedSegment As Squid.Control
    Private _needsLayout As Boolean
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        ' A resize only marks the layout dirty. The tabs move on the next OnUpdate.
        AddHandler Me.OnSizeChanged, New Squid.SizeChangedEventHandler(AddressOf TabHolder_SizeChanged)
        _segments = New ArrayList
        _indicator = New Squid.Frame
        _indicatorAdded = False
    End Sub
    ''' <summary>
    ''' This event is trigger everytime a tab is selected
    ''' </summary>
    Public Event OnChanged(ByVal Ctrl As Squid.Control)
    ''' <summary>
    ''' Gets the currently selected segment
    ''' </summary>
    Public ReadOnly Property SelectedSegment() As Squid.Control
        Get
            Return _selectedSegment
        End Get
    End Property
    ''' <summary>
    ''' Sets the scroll value
    ''' </summary>
    ''' <value>A float</value>
    Public WriteOnly Property SetScroll() As Single
        Set(ByVal value As Single)
            Me.VScroll.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Add a new tab to the TabHolder
    ''' </summary>
    ''' <param name="Text">The text to be displayed on the tab</param>
    ''' <param name="Name">The name of the tab</param>
    Public Sub AddTabSegment(ByVal Text As String, ByVal Name As String)
        Dim tmp As New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
        ' Text tabs are 70x50 and icon tabs are 50x50. ArrangeSegments places each tab after the
        ' previous one's width, so mixing both kinds gives uneven columns.
        tmp.Size = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(70, 50)
        tmp.Text = Text
        tmp.Name = Name
        _segments.Add(tmp)
        GJDFPOFCIOACEHLBGPBLDDOHEAAIBMHNJLKD(tmp)
        AddHandler tmp.OnMouseClick, AddressOf TabClicked
        ' Layout is deferred, so adding many tabs costs one ArrangeSegments pass.
        _needsLayout = True
    End Sub
    ''' <summary>
    ''' Add a new tab with a icon to the TabHolder
    ''' </summary>
    ''' <param name="Name">The name of the tab</param>
    Public Sub AddTabSegmentEx(ByVal Text As String, ByVal Name As String)
        Dim tmp As New OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI
        tmp.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Text, 7, 7, 50, 50, 64)
        tmp.Size = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(50, 50)
        tmp.Name = Name
        _segments.Add(tmp)
        GJDFPOFCIOACEHLBGPBLDDOHEAAIBMHNJLKD(tmp)
        'the default event call
        AddHandler tmp.OnMouseClick, AddressOf TabClicked
        'just getting a toggle button to work properly.
        AddHandler tmp.DFENDGMMFBCLLANCMLMEOGAPIODHNAEGKLCE, AddressOf ToggleClicked
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(tmp, Name)
        _needsLayout = True
    End Sub
    Public ReadOnly Property FirstSegment() As Squid.Control
        Get
            ' Returns the earliest added segment, or Nothing when there are no tabs.
            For Each d As Squid.Control In _segments
                Return d
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Positions the indicator under the tabs
    ''' </summary>
    ''' <param name="ctrl">The selected tab</param>
    Public Sub SetIndicatorHere(ByVal ctrl As Squid.Control)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2480) Then Exit Sub
        ' Nothing only hides the indicator. Its last position and size are kept.
        If ctrl Is Nothing Then
            _indicator.Visible = False
            Exit Sub
        Else
            _indicator.Visible = True
        End If
        _indicator.Position = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ctrl.Position.x - 4, ctrl.Position.y - 4)
        _indicator.Size = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ctrl.Size.x + 8, ctrl.Size.y + 8)
        'the offset is not needed. The position is set to the parent, so everthing is locked
        'into its position.
        _indicator.Position = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ctrl.Position.x, ctrl.Position.y)
        _indicator.Size = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ctrl.Size.x, ctrl.Size.y)
        _indicator.Update()
    End Sub
    ''' <summary>
    ''' The True call must come after TabClicked, which always passes False. In the other order the
    ''' toggle state would be overwritten.
    ''' </summary>
    Public Sub ToggleClicked(ByVal sender As Squid.Control)
        TabClicked(sender)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PEGODBEOBEIAOIEMONLAKECDDKHHBAJOMFNB(True)
    End Sub
    ''' <summary>
    ''' Fires when a tab is selected
    ''' </summary>
    Public Sub TabClicked(ByVal sender As Squid.Control)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2484) Then Exit Sub
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PEGODBEOBEIAOIEMONLAKECDDKHHBAJOMFNB(False)
        If Not _indicatorAdded Then
            _indicator.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.MHCJMMBIBICLJIGDJNJEFNJOMMAOKEBHIIBI
            _indicatorAdded = True
            GJDFPOFCIOACEHLBGPBLDDOHEAAIBMHNJLKD(_indicator)
        End If
        'turning off all the checkbox labels
        For Each h As Squid.Control In _segments
            If TypeOf (h) Is OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI Then
                Dim seg As OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI = CType(h, OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI)
                seg.AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(False)
            End If
        Next
        Dim a As Squid.Control = CType(sender, Squid.Control)
        ' OnChanged is raised before _selectedSegment changes. Handlers reading SelectedSegment
        ' still see the previous tab.
        RaiseEvent OnChanged(a)
        _selectedSegment = a
        SetIndicatorHere(_selectedSegment)
        If TypeOf (sender) Is OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI Then
            Dim seg As OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI = CType(sender, OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI)
            seg.AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(True)
        End If
    End Sub
    ''' <summary>
    ''' Unselects the current tab
    ''' </summary>
    Public Sub Unselect()
        ' Unselecting does not raise OnChanged.
        _selectedSegment = Nothing
        SetIndicatorHere(Nothing)
    End Sub
    ''' <summary>
    ''' Clears the TabHolder
    ''' </summary>
    Public Sub Clear()
        Unselect()
        For Each control As Squid.Control In _segments
            ' Every segment is passed here, including plain text tabs.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(control)
        Next
        ' The list is emptied after the loop, because changing an ArrayList inside For Each
        ' throws.
        _segments.Clear()
        DDJBJOPDMHCJHCEEKGEHMFBAPPDGEMCKFKDC()
        _indicatorAdded = False
    End Sub
    ''' <summary>
    ''' Gets a segment specified by its name.
    ''' </summary>
    ''' <param name="a">The name of the tab</param>
    Public Function GetSegement(ByVal a As String) As Squid.Control
        ' The first tab with a matching name wins. Duplicate names are not detected, and no match
        ' returns Nothing.
        For Each ctrl As Squid.Control In _segments
            If a = ctrl.Name Then
                Return ctrl
            End If
        Next
        Return Nothing
    End Function
    Protected Overrides Sub OnUpdate()
        MyBase.OnUpdate()
        If _needsLayout Then
            ArrangeSegments()
        End If
    End Sub
    Public Sub ArrangeSegments(Optional ByVal a As Boolean = False)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2488) Then Exit Sub
        Dim ctrl As Squid.Control
        Dim CurLeft As Integer = 0
        Dim CurTop As Integer = 0
        Dim CurX As Integer = 0
        Dim ExtraPadding As Integer = 0
        Dim MinTop As Integer = 0
        For Each ctrl In _segments
            ' ExtraPadding is 20 for every tab, since CurTop starts at 0 and only grows.
            If CurTop > -1 Then ExtraPadding = 20
            ' For a 300-wide holder with 70-wide tabs, column 3 would end at 75*3+70=295, which is
            ' more than 280. So it wraps, leaving three tabs per row.
            If CurX + ctrl.Size.x > (Me.Size.x - ExtraPadding) Then
                CurLeft = 0
                CurX = 0
                CurTop += 1
            End If
            ctrl.Position = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(CurX, ((ctrl.Size.y + 5) * CurTop))
            MinTop = ctrl.Position.y + ctrl.Size.y
            CurLeft += 1
            CurX += ctrl.Size.x + 5
            ' Tabs pick up the holder's Enabled state only when a layout runs.
            ctrl.Enabled = Me.Enabled
        Next
        ' Tabs may have moved, so the indicator is placed again over the selected one.
        SetIndicatorHere(_selectedSegment)
        _needsLayout = False
        If a Then Update()
    End Sub
#Region " Private Methods "
    Private Sub TabHolder_SizeChanged(ByVal ctrl As Squid.Control)
        _needsLayout = True
    End Sub
#End Region
End Class
End Namespace
