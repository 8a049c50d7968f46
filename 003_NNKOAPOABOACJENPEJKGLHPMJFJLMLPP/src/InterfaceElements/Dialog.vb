' Scrollable panels and small option widgets for the Squid GUI. ScrollPanel keeps a smoothed
' scroll fraction in ScrollLerp, where 0 is the top and 1 is the bottom. Wheel input, scroll-bar
' drags and ScrollToOffset all set that value or its target. Each update eases the value, syncs
' the scroll bar and turns the value into the content frame's HomePosition. DialogPanel computes
' its content size by hand before each update so those calculations use current sizes, while
' OptionGroup and ToggleSwitch stack child controls and keep button states consistent.
Namespace InterfaceElements

Public Class DialogPanel
    Inherits ScrollPanel

    Public Sub New()

        ' Constructor
        RuntimeCheck.Current.Run()

        ' The content size is computed by UpdateContentSize on every update, so automatic sizing
        ' is turned off to keep the two from competing.
        Me.Content.AutoSize = Squid.AutoSize.None

        ' Snapping would reposition the content every update; it stays off here.
        Me.SnapToPosition = False
    End Sub
    Private Sub UpdateContentSize()


        If (FeatureSwitch.Current.IsOn(2440)) Then
            Return
        End If

        ' The content's own x offset is ignored: width is just the widest child.
        Dim contentSize As Squid.Point = PointFactory.Create(0, 0)

        ' Width is the largest of any child; height reaches the lowest child bottom edge, so
        ' stacked children all fit.
        For Each element As Squid.Frame In Me.Content.Controls

            ' Conditional elements count only while their condition is true, and they are measured
            ' by their interface Size rather than the frame's Size.
            If TypeOf element Is IConditionalElement Then


                Dim conditional As IConditionalElement =
                    CType(element, IConditionalElement)

                If (conditional.Condition.Evaluate()) Then

                    If (contentSize.x < conditional.Size.x) Then
                        contentSize.x = conditional.Size.x
                    End If

                    If (contentSize.y < element.Position.y + conditional.Size.y) Then
                        contentSize.y = element.Position.y + conditional.Size.y
                    End If
                End If
            Else
                If (contentSize.x < element.Size.x) Then
                    contentSize.x = element.Size.x
                End If

                If (contentSize.y < element.Position.y + element.Size.y) Then
                    contentSize.y = element.Position.y + element.Size.y
                End If
            End If


        Next

        ' Setting the size once after the loop means the panel reads the finished extent. For
        ' example, children at y=0 and y=40 with heights 30 and 50 give a height of 90.
        Me.Content.Size = contentSize

    End Sub

    Protected Overrides Sub OnUpdate()

        ' Update Content Frame Size
        UpdateContentSize()

        ' The content size is refreshed before the base update, so the scroll calculations see
        ' current sizes.
        MyBase.OnUpdate()

    End Sub
End Class

Public Class ScrollPanel
    Inherits Squid.Panel


    ''' <summary>
    ''' Smoothed scroll fraction from 0 (top) to 1 (bottom); its target is clamped to that range by
    ''' the wheel handler.
    ''' </summary>
    Public ScrollLerp As SmoothValue
    Private scrollFader As ActivityFader

    Public FadeScrollBar As Boolean

    ''' <summary>
    ''' Scroll-bar value from the previous UpdateScrollBar call. A difference means the user moved
    ''' the bar since then.
    ''' </summary>
    Private lastScrollValue As Single

    Public SnapToPosition As Boolean

    Public ScrollBarDragged As Boolean

    ' Event For Scroll Changed
    Public Delegate Sub ScrollChangedHandler()

    Public Event ScrollChanged As ScrollChangedHandler

    ' Content Frame Top Left Corner Positions
    Public HomePosition As Squid.Point
    Public EndPosition As Squid.Point

    ''' <summary>
    ''' Y position where AddItem places the next item; reset by ClearItems.
    ''' </summary>
    Private nextItemTop As Integer

    Private layoutPending As Boolean

    ''' <summary>
    ''' Engine frame of the last wheel step, so a wheel notch scrolls at most once per frame even
    ''' when both ScrollByWheel and UpdateScrollBar call HandleMouseWheel.
    ''' </summary>
    Private lastWheelFrame As Long

    Public Sub MoveToHome()

        ' Set The Content Top Left to Home Position
        Me.Content.Position = HomePosition

    End Sub
    Public Sub MoveToEnd()

        ' Set The Content Top Left to End Position
        Me.Content.Position = EndPosition

    End Sub

    Private Sub OnScrollBarValueChanged(ByVal sender As Squid.Control)

        ' The Scroll Bar Value changed!
        RaiseEvent ScrollChanged()

    End Sub
    Public ReadOnly Property IsScrollBarHot() As Boolean
        Get
            ' True while the pointer is over the slider or its button; used to keep a fading bar
            ' visible.
            If Me.Desktop.HotControl Is Me.VScroll.Slider Or Me.Desktop.HotControl Is Me.VScroll.Slider.Button Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public WriteOnly Property ScrollBarTopMargin() As Integer
        Set(ByVal value As Integer)
            Me.VScroll.Margin = New Squid.Margin(0, value, 0, 0)
        End Set
    End Property

    Public Sub ScrollToOffset(ByVal amount As Integer, Optional ByVal immediate As Boolean = True)

        If (FeatureSwitch.Current.IsOn(2448)) Then
            Return
        End If

        ' Update the content frame first to make sure the size is okay
        If (Me.Content.Size.y = 0) Then
            ' A zero content height would make the step and remap below meaningless, so an update
            ' runs first to size the content.
            Me.Update()
        End If

        Dim target As Single

        Dim contentHeight As Single = Me.Content.Size.y
        Dim viewHeight As Single = Me.Size.y

        target = Me.ComputeScrollStep(amount, viewHeight, contentHeight)

        target = CSng(Globals.Remap(target, 0, contentHeight, 0, 1))

        ' Immediate mode sets the lerp, the bar and lastScrollValue together, so the next
        ' UpdateScrollBar does not mistake the jump for a drag. Otherwise only the target moves
        ' and the value eases toward it.
        If (immediate) Then
            ScrollLerp.SetValue(target)
            Me.VScroll.Value = target
            lastScrollValue = target
        Else
            ScrollLerp.SetTarget(target)
        End If

    End Sub

    Public Sub AddItem(ByVal item As Squid.Control)

        ' Add To Content
        Me.Content.Controls.Add(item)

        ' Items stack top to bottom with a 5-pixel gap. For example, heights 20 and 30 land at y=0
        ' and y=25, leaving nextItemTop at 60.
        item.Position = PointFactory.Create(0, nextItemTop)
        nextItemTop += item.Size.y + 5

        Me.Content.AutoSize = Squid.AutoSize.Horizontal Or Squid.AutoSize.Vertical

    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

    Protected Overrides Sub OnUpdate()

        If (FeatureSwitch.Current.IsOn(2452)) Then

            ' Set The Alpha Value of the Scroll Bar based on the activity
            Me.UpdateScrollBar()

            If (Me.FadeScrollBar) Then
                Me.scrollFader.Update()
                Me.VScroll.Opacity = Me.scrollFader.Value()
            End If

            ' When everything fits in the clip area, the bar is hidden and the content is pinned
            ' to the top.
            If (Me.Content.Size.y <= Me.ClipFrame.Size.y) Then

                Me.VScroll.Visible = False
                Me.HomePosition.y = 0

                Me.MoveToHome()
            Else
                Me.VScroll.Visible = True
                ' The bar's scale is the visible fraction of the content, for example 200/500 =
                ' 0.4.
                Me.VScroll.Scale = Math.Min(1, CSng(Me.Size.y) / CSng(Me.Content.Size.y))
                ' Content is shifted upward by the overflow times the scroll fraction. With a clip
                ' height of 200, a content height of 500 and a value of 0.5, HomePosition.y is
                ' -150.
                Me.HomePosition.y = CInt((Me.ClipFrame.Size.y - Me.Content.Size.y) * ScrollLerp.Value())
            End If

            If (Me.SnapToPosition) Then
                Me.MoveToHome()
            End If

        End If

    End Sub
    Public Overridable Sub ResetScroll()
        Me.VScroll.Value = 0
        Me.VScroll.Visible = False
        Me.VScroll.Scale = 1
        ' The value is set directly rather than given as a target, so the reset happens without
        ' easing.
        ScrollLerp.SetValue(0)
        lastScrollValue = 0
        Me.EndPosition = Squid.Point.Zero
        Me.Update()
    End Sub


    Public Sub ClearItems()
        nextItemTop = 0
        Me.Content.Controls.Clear()
        ' ClearItems resets nextItemTop first, so new items start again at y=0.
        ResetScroll()
    End Sub

    Private Function ComputeScrollStep(ByVal amount As Single, ByVal viewHeight As Single, ByVal contentHeight As Single) As Single

        ' Scales a pixel amount by the scrollable share of the content. For example, an amount of
        ' 140 with a view of 200 and content of 400 gives 140 / 0.5 = 280.
        Return amount / (1 - (viewHeight / contentHeight))

    End Function

    Public Sub ScrollByWheel()
        HandleMouseWheel()
    End Sub

    Private Sub HandleMouseWheel()

        If (FeatureSwitch.Current.IsOn(2456)) Then
            Return
        End If

        ' Only the first call in a given engine frame takes effect.
        If (Me.lastWheelFrame = Globals.Engine.FrameCount) Then
            Return
        Else
            Me.lastWheelFrame = Globals.Engine.FrameCount
        End If

        Dim scrollAmount As Single

        Dim contentHeight As Single = Me.Content.Size.y
        Dim viewHeight As Single = Me.Size.y
        Dim wheelStep As Single = 130

        ' Rounding 130/100 to one decimal and multiplying back gives 130; adding 10 makes the step
        ' 140 pixels.
        wheelStep = CSng(Math.Round(wheelStep / 100, 1) * 100)

        wheelStep += 10

        scrollAmount = Me.ComputeScrollStep(wheelStep, viewHeight, contentHeight)

        scrollAmount = CSng(Globals.Remap(scrollAmount, 0, contentHeight, 0, 1))

        Globals.Input.SetScrollCaptured(True)

        ' A positive wheel delta scrolls toward the top. Either direction clears ScrollBarDragged
        ' so the lerp drives the bar again.
        If (Globals.Input.Mouse.Delta.z > 0) Then
            ScrollLerp.SetTarget(ScrollLerp.Target() - scrollAmount)
            Me.ScrollBarDragged = False
        ElseIf (Globals.Input.Mouse.Delta.z < 0) Then
            ScrollLerp.SetTarget(ScrollLerp.Target() + scrollAmount)
            Me.ScrollBarDragged = False
        End If

        ' The target is clamped to 0..1 so repeated wheel steps cannot push past either end.
        If (ScrollLerp.Target() > 1) Then
            ScrollLerp.SetTarget(1)
        End If

        If (ScrollLerp.Target() < 0) Then
            ScrollLerp.SetTarget(0)
        End If

    End Sub

    Public Sub UpdateScrollBar()

        If (FeatureSwitch.Current.IsOn(2460)) Then

            If (Me.Content.Size.y = 0) Then
                Return
            End If

            ' If The Mouse Wheel scroll
            If (Not Globals.Gui.Overlay.IsVisible() AndAlso Globals.Mouse.IsOver(Me.Location, Me.Size)) Then
                HandleMouseWheel()
            End If

            ' If The Scroll Bar Value changed 
            If (lastScrollValue <> VScroll.Value) Then
                ScrollLerp.SetTarget(VScroll.Value)
                Me.ScrollBarDragged = True
            End If

            ScrollLerp.Update()

            ' Update the Scroll Bar according to the Frame Lerp
            If (Not Me.ScrollBarDragged) Then
                VScroll.Value = CSng(ScrollLerp.Value())
            End If

            ' The bar wakes while scrolling is fast and is allowed to fade once the speed drops to
            ' 0.33 or below.
            If (ScrollLerp.Speed() > 0.33) Then
                Me.scrollFader.WakeUp()
            Else
                Me.scrollFader.Sleep()
            End If

            ' Recorded after any lerp write, so only outside changes are seen as drags next time.
            lastScrollValue = VScroll.Value

            If (Me.IsScrollBarHot) Then
                Me.scrollFader.KeepAwake()
            End If

        End If

    End Sub

End Class

Public MustInherit Class OptionGroup
    Inherits Squid.Frame


    Private activeValue As Boolean

    Public ActiveUnchanged As Boolean

    Protected Sub New()

        MyBase.New()

        RuntimeCheck.Current.Run()

        ' A group starts active, and ActiveUnchanged stays true until the Active setter is first
        ' used.
        activeValue = True
        ActiveUnchanged = True
    End Sub

    Public Property Active() As Boolean
        Get
            Return activeValue
        End Get
        Set(ByVal value As Boolean)
            ' Setting Active also enables or disables the frame and marks the flag as changed,
            ' even when the value is the same.
            activeValue = value
            Me.Enabled = value

            ActiveUnchanged = False

        End Set
    End Property

    Public Overridable Sub UpdateValues()

    End Sub
    Public Sub LayoutControls()

        Dim top As Integer = 0
        Dim left As Integer = 0
        Dim spacing As Integer = 5

        For Each item As Squid.Control In Me.Controls

            item.Position = PointFactory.Create(left, top)
            ' Each child goes below the previous one with 5 pixels of spacing, all at left 0.
            top = item.Position.y + item.Size.y + spacing

        Next

    End Sub
    Public Sub FitSize()


        If (FeatureSwitch.Current.IsOn(2464)) Then

            Dim bottom As Integer = 0
            For Each item As Squid.Control In Me.Controls
                If (item.Position.y + item.Size.y > bottom) Then
                    bottom = item.Position.y + item.Size.y
                End If
            Next

            ' Width is fixed at 230, and the height is the lowest child bottom plus 10. For
            ' example, a bottom of 120 gives 130.
            Me.Size = PointFactory.Create(230, bottom + 10)

        End If

    End Sub

End Class

Public Class ToggleSwitch
    Inherits Squid.Frame


    Private firstButton As ToggleButton
    Private secondButton As ToggleButton
    Private highlightFrame As Squid.Frame

    Public ReadOnly Property RootControl() As Squid.Control
        Get
            Return Me
        End Get
    End Property

    Public Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub SelectSecond()

        ' Both buttons are set each time, so exactly one is Checked after either call.
        secondButton.State = Squid.ControlState.Checked
        firstButton.State = Squid.ControlState.[Default]

    End Sub

    Public Sub SelectFirst()

        secondButton.State = Squid.ControlState.[Default]
        firstButton.State = Squid.ControlState.Checked

    End Sub

    Private Sub HighlightFrame_MouseEnter(ByVal sender As Squid.Control)
        ' The highlight frame shows hover and press states: Hot on enter, Default on leave,
        ' Pressed on mouse down.
        highlightFrame.State = Squid.ControlState.Hot
    End Sub

    Private Sub HighlightFrame_MouseLeave(ByVal sender As Squid.Control)
        highlightFrame.State = Squid.ControlState.[Default]
    End Sub

    Private Sub HighlightFrame_MouseDown(ByVal sender As Squid.Control)
        highlightFrame.State = Squid.ControlState.Pressed
    End Sub

End Class
End Namespace
