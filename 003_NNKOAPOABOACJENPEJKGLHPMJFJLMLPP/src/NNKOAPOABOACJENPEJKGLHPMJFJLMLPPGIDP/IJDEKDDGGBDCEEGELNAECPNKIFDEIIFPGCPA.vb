' A Squid frame serves as the base for an input control and manages companion controls placed
' beside it on the same parent: a name label, an info button, a side button, a debugger button, an
' arrows control and a popup. Each companion is created on first request, added through
' AddToParent and positioned from this frame's Position and Size, so the frame should be placed
' and sized before the Show/Set methods run. Events from the popup, arrows, info and side buttons
' are re-raised as this class's own events, and derived classes raise the rest through the public
' On methods. OpenPopup sets a flag that blocks reopening until ClosePopup clears it.
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA
    Inherits Squid.Frame

#Region "Declarations"

    ''' <summary>
    ''' Created only by ShowDebuggerControl; DebuggerControlOn and DebuggerControlOff call into it
    ''' without a Nothing check, so ShowDebuggerControl must run before either of them.
    ''' </summary>
    Private _debuggerControl As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
    Private _hotControlVis As GuiButton
    Private _nameLabel As Squid.Label

    ''' <summary>
    ''' WithEvents lets the Handles clause on _iNfo_MouseClick attach automatically whenever
    ''' ShowInfoButton assigns this field.
    ''' </summary>
    Public WithEvents _iNfo As GuiButton

    ''' <summary>
    ''' Set by ShowInfoButton and handed on when the info button is clicked; while it is empty a
    ''' click does nothing.
    ''' </summary>
    Private EventValue As String
    ''' <summary>
    ''' WithEvents lets _popup_ValueChanged hook the popup as soon as ShowPopupText assigns it.
    ''' </summary>
    Public WithEvents _popup As JLCGCGOEIEKCDLAFCFHDLOKPIIBJNJINEHLK
    Public WithEvents _Arrows As HEBHHKABALHCKOAEOIKANPDADNGLLNNHIHGL
    ''' <summary>
    ''' Set to True by DebuggerControlOn and to False by DebuggerControlOff; the Doit property reads
    ''' and writes it directly.
    ''' </summary>
    Private _Doit As Boolean

    ''' <summary>
    ''' Public field that backs CanResize, so writing either one changes the same value.
    ''' </summary>
    Public WillResize As Boolean
    Public LinkedControl As Squid.Control

    ''' <summary>
    ''' True from a successful OpenPopup until ClosePopup runs, and OpenPopup returns at once while
    ''' it is set.
    ''' </summary>
    Private _setNumericUpDown As Boolean
#End Region


    Public Sub New()
        MyBase.New()
        WillResize = False
    End Sub

#Region "Events"

    Public Event PopupValueChanged(ByVal Info As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
    Public Event PopupOpened()
    Public Event ZoomValueChanged(ByVal Up As Boolean)
    Public Event ScaleNumericUpDownValueChanged(ByVal Up As Boolean)
    Public Event CallForProcessValueChanged(ByVal sender As Object)
    Public Event ScaleNumericUpDownMouseLeave(ByVal sender As Squid.Control)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Declared Shadows, not Overrides, so the label and OtherControlsEnabled propagation runs only
    ''' when the setter is called through this type or a derived one. A base Squid.Frame reference
    ''' sets only the frame.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            If Not Me._nameLabel Is Nothing Then
                Me._nameLabel.Enabled = value
            End If

            ' Empty by default; derived classes override it to enable or disable their own child
            ' controls together with the frame.
            OtherControlsEnabled(value)
        End Set
    End Property

    ''' <summary>
    ''' Only the name label follows the frame's visibility. The info, side, debugger and arrow
    ''' controls keep their own state.
    ''' </summary>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
            If Not Me._nameLabel Is Nothing Then
                Me._nameLabel.Visible = value
            End If
        End Set
    End Property

#End Region

#Region "Derived Control Methods"

    Public Overridable Sub OtherControlsEnabled(ByVal a As Boolean)
    End Sub

#End Region

#Region "Method Hooks for Derived Classes"

    ''' <summary>
    ''' VB lets only the declaring class raise its events, so derived classes call these public
    ''' methods to raise them.
    ''' </summary>
    Public Sub OnCallForProcessValueChanged(ByVal a As Object)
        RaiseEvent CallForProcessValueChanged(a)
    End Sub

    Public Event ValueCommitted(ByVal sender As Object)

    Public Sub OnValueCommitted(ByVal a As Object)
        RaiseEvent ValueCommitted(a)
    End Sub

    Public Sub OnScaleNumericUpDownMouseLeave(ByVal a As Squid.Control)
        RaiseEvent ScaleNumericUpDownMouseLeave(a)
    End Sub

    Public Event SideButtonClicked()

    ''' <summary>
    ''' The control argument is ignored. The parameter exists so the signature matches OnMouseClick
    ''' and ShowClickableSideButton can attach this method.
    ''' </summary>
    Public Sub OnSideButtonClicked(ByVal a As Squid.Control)
        RaiseEvent SideButtonClicked()
    End Sub

    Public ReadOnly Property NameLabel() As Squid.Label
        Get
            Return _nameLabel
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when no arrows control exists or when its accessor returns Nothing. The
    ''' accessor is called twice, once to test and once to return.
    ''' </summary>
    Public ReadOnly Property ArrowUp() As Squid.Control
        Get
            If Not _Arrows Is Nothing AndAlso Not _Arrows.BLLKNFLOEAHJBEPNNJBKBGJLFAJKCAIEJPEN() Is Nothing Then
                Return _Arrows.BLLKNFLOEAHJBEPNNJBKBGJLFAJKCAIEJPEN()
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ArrowDown() As Squid.Control
        Get
            If Not _Arrows Is Nothing AndAlso Not _Arrows.NFIGOHPABLLAMJCEHABOMBCBKPPPMFDHIPJN() Is Nothing Then
                Return _Arrows.NFIGOHPABLLAMJCEHABOMBCBKPPPMFDHIPJN()
            End If
            Return Nothing
        End Get
    End Property

    Public Property CanResize() As Boolean
        Get
            Return WillResize
        End Get
        Set(ByVal value As Boolean)
            WillResize = value
        End Set
    End Property

#End Region

    Public Sub ResetDebuggerControl()
        If Not _debuggerControl Is Nothing Then
            _debuggerControl.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.OHNGEPPFAPDAJIIEOFNPGEGHFLBNHLLBKBNE)
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens unless the check at the top returns True. Otherwise the same text pair is
    ''' applied to each companion that exists, to the inner control of the derived type, and to the
    ''' linked control.
    ''' </summary>
    Public Sub SetDebugText(ByVal _controlDebugString As String, Optional ByVal saveStr As String = "")
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2360) Then
            If Not _hotControlVis Is Nothing Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_hotControlVis, _controlDebugString, saveStr)
            End If
            If Not _debuggerControl Is Nothing Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_debuggerControl, _controlDebugString, saveStr)
            End If
            If Not _nameLabel Is Nothing Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_nameLabel, _controlDebugString, saveStr)
            End If
            ' Only instances of this derived type have the extra inner control, and it is tagged
            ' only when its accessor returns a control.
            If TypeOf Me Is MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH Then
                Dim _komplex As MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH = CType(Me, MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH)
                If Not _komplex.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK() Is Nothing Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_komplex.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK().GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM(), _controlDebugString, saveStr)
                End If

            End If

            ' A horizontal scrollbar is tested first so that its slider and the slider's button
            ' receive the text. Any other linked control that is not Nothing receives it directly.
            If TypeOf LinkedControl Is Squid.HScrollbar Then
                Dim ScrollbarPointer As Squid.HScrollbar = CType(LinkedControl, Squid.HScrollbar)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ScrollbarPointer.Slider, _controlDebugString, saveStr)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ScrollbarPointer.Slider.Button, _controlDebugString, saveStr)

            ElseIf Not LinkedControl Is Nothing Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(LinkedControl, _controlDebugString, saveStr)
            End If
        End If

    End Sub

#Region "GUI creation "
    ''' <summary>
    ''' Setting the name copies it onto LinkedControl. It is also the name sent with BookMark.
    ''' </summary>
    Public Overridable Shadows Property Name() As String
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
            If Not Me.LinkedControl Is Nothing Then
                Me.LinkedControl.Name = Me.Name
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only stores the reference; the frame's name reaches the linked control on the next Name
    ''' assignment.
    ''' </summary>
    Public Sub SetLinkedControl(ByVal aParent As Squid.Control)
        Me.LinkedControl = aParent

    End Sub

    Public Sub ShowNotice(ByVal SelectedControl As Squid.Control)
        MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136766))
    End Sub

    ''' <summary>
    ''' Companions are added to the parent, not to this frame, so they share the parent's coordinate
    ''' space with Me.Position. A Frame parent takes them in Controls, any other parent in its
    ''' Container, and without a parent the control stays unattached.
    ''' </summary>
    Public Sub AddToParent(ByVal b As Squid.Control)
        If TypeOf Parent Is Squid.Frame Then
            Dim _frame As Squid.Frame = CType(Me.Parent, Squid.Frame)
            _frame.Controls.Add(b)
        ElseIf Not Me.Parent Is Nothing Then
            Dim _frame As Squid.Control = Me.Parent
            _frame.Container.Controls.Add(b)
        End If
    End Sub


#End Region

#Region "SquidElement Pattern"

    Public Sub SetInfoDebugText(ByVal a As String, ByVal b As String)
        If Not _iNfo Is Nothing Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_iNfo, a, b)
        End If
    End Sub

    ''' <summary>
    ''' The button is created once; later calls only refresh EventValue and position. Example: a
    ''' frame at x=100 with width 150 puts the button at x=255, same y.
    ''' </summary>
    Public Function ShowInfoButton(ByVal value As String) As Squid.Control
        If _iNfo Is Nothing Then
            _iNfo = New GuiButton()
            AddToParent(_iNfo)
            _iNfo.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.DBGMBBHJIPJOHKECKIKIOCHDHNFHEGGINNII)
        End If
        EventValue = value
        _iNfo.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x + Me.Size.x + 5, Me.Position.y + 0)
        Return _iNfo
    End Function

    ''' <summary>
    ''' Runs the base overload, then moves the button to an offset z from the frame's left edge and
    ''' sets NoEvents so it ignores input. It returns Nothing, not the button.
    ''' </summary>
    Public Function ShowSideButton(ByVal BaseControlList As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, ByVal z As Integer) As Squid.Control
        ShowSideButton(BaseControlList)
        _hotControlVis.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x + z, Me.Position.y)
        _hotControlVis.NoEvents = True
        Return Nothing
    End Function

    ''' <summary>
    ''' Placed 20 px left of the frame. Example: a frame at x=100 puts the button at x=80.
    ''' </summary>
    Public Function ShowSideButton(ByVal BaseControlList As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE) As Squid.Control
        If _hotControlVis Is Nothing Then
            _hotControlVis = New GuiButton()
            AddToParent(_hotControlVis)
        End If
        _hotControlVis.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(BaseControlList)
        _hotControlVis.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x - 20, Me.Position.y + 0)
        Return _hotControlVis
    End Function

    Public Function ShowClickableSideButton(ByVal BaseControlList As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE) As Squid.Control
        ShowSideButton(BaseControlList)
        _hotControlVis.NoEvents = False

        ' Removing before adding keeps repeated calls from attaching the handler more than once; a
        ' click raises SideButtonClicked.
        RemoveHandler _hotControlVis.OnMouseClick, AddressOf OnSideButtonClicked
        AddHandler _hotControlVis.OnMouseClick, AddressOf OnSideButtonClicked


        Return _hotControlVis

    End Function

#End Region

    ''' <summary>
    ''' Puts the label right of the frame at a fixed 100x20, a 5 px gap to the right and 5 px lower.
    ''' Example: frame at (100, 40) with width 150 puts it at (255, 45). It stops when SetNameLabel
    ''' left no label.
    ''' </summary>
    Public Sub SetNameLabelRight(ByVal value As String)
        SetNameLabel(value)
        If Me._nameLabel Is Nothing Then Return
        Me._nameLabel.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KPCDKJKILCPKLANBIDKNGJPNJNBAEDMMOMIH
        Me._nameLabel.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 20)
        Me._nameLabel.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x + Me.Size.x + 5, Me.Position.y + 5)
    End Sub

    Public Sub SetNameLabel(ByVal value As String)
        ' When this check returns True no label is created or updated, so _nameLabel can stay
        ' Nothing and callers must test it.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2364) Then
            Return
        End If

        If _nameLabel Is Nothing Then
            _nameLabel = New Squid.Label()
            AddToParent(_nameLabel)
        End If
        _nameLabel.Text = value
        _nameLabel.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.ICAENNKKCOABENPNFLLJGPMGOBPOCPCCPNPF
        ' The width comes from measuring the text in the style set just above; the height is fixed
        ' at 20.
        _nameLabel.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(PBBBMGIJGJDPJGAFEEKHBIIIFHKPLHANGBOF.JPLEMJNPLEFDOJPHILKFNPHGLKBLKDMBFHDB(_nameLabel.Text, _nameLabel.Style), 20)
        ' With no side button the label's right edge meets the frame's left edge. With one, it
        ' moves further left by the button width. Example: frame x=100, label width 60, button
        ' width 20 gives x=20, ending at 80 where ShowSideButton puts the button. Call
        ' ShowSideButton first to get this layout.
        If _hotControlVis Is Nothing Then
            _nameLabel.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x - _nameLabel.Size.x, Me.Position.y)
        Else
            _nameLabel.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.ICLFIBAKIGJAKHMGMEABDACPCOHICAJBEDOE
            _nameLabel.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x - _nameLabel.Size.x - _hotControlVis.Size.x, Me.Position.y)

        End If
    End Sub

#Region "DEBUG POPUP"
    ''' <summary>
    ''' Uses the same right-hand offset as the info button (x + width + 5). A click on it runs
    ''' DebuggerControl_MouseClick, and the Remove/Add pair keeps that handler single.
    ''' </summary>
    Public Sub ShowDebuggerControl()
        If _debuggerControl Is Nothing Then
            _debuggerControl = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK()
            AddToParent(_debuggerControl)
        End If
        _debuggerControl.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.GIHNCEEIJMNMOOEEFNMLMPBOCMLKMEJGBJEN)
        _debuggerControl.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x + Me.Size.x + 5, Me.Position.y)
        RemoveHandler _debuggerControl.OnMouseClick, AddressOf DebuggerControl_MouseClick
        AddHandler _debuggerControl.OnMouseClick, AddressOf DebuggerControl_MouseClick
    End Sub

#End Region

#Region "Quick Create Popup"
    Public Event BookMark(ByVal value As String, ByVal DirectActivate As Boolean)

    Public Sub DebuggerControlOff()
        _Doit = False
        _debuggerControl.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
    End Sub

    Public Sub DebuggerControlOn()
        _Doit = True
        _debuggerControl.NFAJEDOJPDDBIFIJECPPHMDFKEMFFINHFMGF()
    End Sub

    Public Sub DebuggerControl_MouseClick(ByVal _MouseClick As Squid.Control)
        RaiseBookMark(True)
    End Sub

    ''' <summary>
    ''' Only when a debugger control exists does it switch it on (setting _Doit) and raise BookMark
    ''' with the frame's current Name.
    ''' </summary>
    Public Sub RaiseBookMark(ByVal a As Boolean)
        If Not _debuggerControl Is Nothing Then
            DebuggerControlOn()
            RaiseEvent BookMark(Me.Name, a)
        End If
    End Sub

    Public Property Doit() As Boolean
        Get
            Return _Doit
        End Get
        Set(ByVal value As Boolean)
            _Doit = value
        End Set
    End Property

#End Region

#Region "InputControls"
    ''' <summary>
    ''' Returns False when no popup has been created yet.
    ''' </summary>
    Public Function PopupContains(ByVal c As Squid.Control) As Boolean
        If _popup Is Nothing Then
            Return False
        End If
        Return _popup.CJPACLKDKMOKGOKPCAEPCMFCDEFCBHJNNOCG(c)
    End Function

#End Region

#Region "DebuggerPopup"

    ''' <summary>
    ''' Takes the arrows off the desktop's control list and clears the field, so the next ShowArrows
    ''' builds a fresh one.
    ''' </summary>
    Public Sub RemoveArrows()
        If Not _Arrows Is Nothing Then
            If Not Me.Desktop Is Nothing Then
                Me.Desktop.Controls.Remove(_Arrows)
            End If
            _Arrows = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Does nothing if arrows already exist; otherwise the new arrows control gets the container
    ''' through its own method.
    ''' </summary>
    Public Sub ShowArrows(ByVal _container As Squid.Control)
        If Not _Arrows Is Nothing Then
            Exit Sub
        Else

            _Arrows = New HEBHHKABALHCKOAEOIKANPDADNGLLNNHIHGL()
            _Arrows.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN(_container)
        End If

    End Sub

    ''' <summary>
    ''' Ignored while a popup is open and when ShowPopupText has not yet created one. The last
    ''' argument is True exactly when a debugger control exists. With b False, CheckPopupFocus
    ''' subscribes to the desktop event so the popup closes on focus loss; with b True it stays
    ''' until ClosePopup.
    ''' </summary>
    Public Sub OpenPopup(ByVal a As Squid.Control, ByVal b As Boolean, Optional ByVal Value As String = "")
        If _setNumericUpDown = True Then
            Return
        End If
        If Not _popup Is Nothing Then

            If Not _debuggerControl Is Nothing Then
                _popup.MMIFLAFGGCCBHKMDOOCINPKCKFEKGEHPKNIG(a, b, Value, True)
            Else
                _popup.MMIFLAFGGCCBHKMDOOCINPKCKFEKGEHPKNIG(a, b, Value, False)
            End If
            _setNumericUpDown = True
            If Not b Then
                AddHandler DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.HMBIBHFABEAPLCHCLEIDPEOOIOADKPGLBBBK, AddressOf CheckPopupFocus
            End If
            RaiseEvent PopupOpened()
        Else
            Exit Sub
        End If

    End Sub

    Public Sub UpdatePopup()
        If Not _popup Is Nothing Then
            _popup.MPKGAPKBBHKOPDJHBPJEDPHFGKODNELGEFLD()
        End If
    End Sub


#End Region

#Region "BookMark PopUp"
    Public Sub ShowPopupText(ByVal a As String)
        ' One text is used for bookmark name, close text and title alike.
        ShowPopupText(a, a, a)
    End Sub

    Public Sub ShowPopupText(ByVal a As String, ByVal b As String)
        ' The second argument becomes the bookmark name, and the first serves as both close and
        ' title text.
        ShowPopupText(b, a, a)
    End Sub

    Public Sub ShowPopupText(ByVal BookmarkName As String, ByVal CloseText As String, ByVal TitleText As String)
        If _popup Is Nothing Then
            _popup = New JLCGCGOEIEKCDLAFCFHDLOKPIIBJNJINEHLK()
        End If
        _popup.BPNHOJCNDEIBLJIJLEHLBKFMPBAEFIBKJJII(BookmarkName, CloseText, TitleText)
    End Sub

    Public Sub ClosePopup()
        If Not _popup Is Nothing Then
            _popup.AMODIONKKLFPLGDJFACDDLKFAPHJJFDCDCKJ()
        End If
        ' Clearing the flag lets OpenPopup work again. RemoveHandler is a no-op in VB when the
        ' handler was never attached.
        _setNumericUpDown = False
        RemoveHandler DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.HMBIBHFABEAPLCHCLEIDPEOOIOADKPGLBBBK, AddressOf CheckPopupFocus
    End Sub


    Private Sub _popup_ValueChanged(ByVal Info As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles _popup.CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP
        RaiseEvent PopupValueChanged(Info)
    End Sub

    ''' <summary>
    ''' Closes when the frame has left the desktop, or when a hot control exists outside the popup.
    ''' With no hot control the popup stays open.
    ''' </summary>
    Private Sub CheckPopupFocus()
        If Me.Desktop Is Nothing Then
            ClosePopup()
            Return
        End If
        If Not Me.Desktop.HotControl Is Nothing AndAlso Not Me.Desktop.HotControl.IsChildOf(_popup) Then
            ClosePopup()
        End If
    End Sub
#End Region

    Private Sub _Arrows_ZoomValueChanged(ByVal Up As Boolean) Handles _Arrows.MPIFKKLHKDGEBKHAJKAOJPKHDOCAPJANHBBL
        RaiseEvent ZoomValueChanged(Up)
    End Sub

    Private Sub _Arrows_ScaleValueChanged(ByVal Up As Boolean) Handles _Arrows.FNGIPJNBFGPOMDKACHHAMAHPIODALFJIKBBC
        RaiseEvent ScaleNumericUpDownValueChanged(Up)
    End Sub

    ''' <summary>
    ''' Only a non-empty EventValue from ShowInfoButton is passed on.
    ''' </summary>
    Private Sub _iNfo_MouseClick(ByVal sender As Squid.Control) Handles _iNfo.OnMouseClick
        If EventValue <> "" Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JNOOBGMEOPJDFFMMJAKMOCPEMCKEGBNBAIPC.EEFFBDDBPHELEGEIPNAPPJEEINCNEJBPDIKL(EventValue)
        End If
    End Sub

End Class
End Namespace
