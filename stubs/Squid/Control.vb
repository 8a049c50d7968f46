' Stand-in for the Squid GUI library (small working replacement written from the program's calls):
' the base control - tree, layout (dock, anchor, margin, padding, auto size), state, drawing, events.
Namespace Squid
    Public Class ControlCollection
        Inherits ObjectModel.Collection(Of Control)
        Private ReadOnly _owner As Control
        Friend Sub New(owner As Control)
            _owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Control)
            If item.Parent IsNot Nothing Then item.Parent.Controls.Remove(item)
            index = Math.Min(index, Count) ' added again to its own parent: it moves to the end
            item._parent = _owner
            MyBase.InsertItem(index, item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Detach()
            MyBase.RemoveItem(index)
        End Sub
        Protected Overrides Sub ClearItems()
            For Each c In Me : c.Detach() : Next
            MyBase.ClearItems()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Control)
            RemoveItem(index) : InsertItem(index, item)
        End Sub
    End Class

    Public Class Control
        Public Name As String = ""
        Public Tag As Object
        Public Style As String = ""
        Public Tint As Integer = -1
        Public Opacity As Single = 1
        Public FadeSpeed As Single
        Public Visible As Boolean = True
        Public Enabled As Boolean = True
        Public NoEvents As Boolean
        Public AllowFocus As Boolean = True
        Public Scissor As Boolean
        Public Position As Point
        Public Margin As Margin
        Public Dock As DockStyle
        Public Anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left
        Public AutoSize As AutoSize
        Public State As ControlState
        Friend _parent As Control
        Private _size As Point
        Private _controls As ControlCollection
        Private _lastState, _lastPrev As ControlState
        Private _fade As Single = 1

        Public Event OnMouseClick(sender As Control)
        Public Event OnMouseDown(sender As Control)
        Public Event OnMouseUp(sender As Control)
        Public Event OnMousePress(sender As Control)
        Public Event OnMouseEnter(sender As Control)
        Public Event OnMouseLeave(sender As Control)
        Public Event OnGotFocus(sender As Control)
        Public Event OnLostFocus(sender As Control)
        Public Event OnKeyEvent(sender As Control, e As KeyEventArgs)
        Public Event OnSizeChanged As SizeChangedEventHandler

        Public Sub New()
            Initialize()
        End Sub

        Protected Overridable Sub Initialize()
        End Sub

        Public ReadOnly Property Controls As ControlCollection
            Get
                If _controls Is Nothing Then _controls = New ControlCollection(Me)
                Return _controls
            End Get
        End Property

        Public ReadOnly Property Parent As Control
            Get
                Return _parent
            End Get
        End Property

        Public ReadOnly Property Container As Control
            Get
                Return _parent
            End Get
        End Property

        Public ReadOnly Property Desktop As Desktop
            Get
                Dim c = Me
                While c._parent IsNot Nothing : c = c._parent : End While
                Return TryCast(c, Desktop)
            End Get
        End Property

        ' Resizing moves or stretches the children anchored to the right or bottom edge.
        Public Property Size As Point
            Get
                Return _size
            End Get
            Set(value As Point)
                If value = _size Then Return
                Dim d = value - _size
                _size = value
                If _controls IsNot Nothing Then
                    For Each c In _controls
                        If c.Dock <> DockStyle.None Then Continue For
                        If (c.Anchor And AnchorStyles.Right) <> 0 Then
                            If (c.Anchor And AnchorStyles.Left) <> 0 Then c.Size = New Point(c.Size.x + d.x, c.Size.y) Else c.Position.x += d.x
                        End If
                        If (c.Anchor And AnchorStyles.Bottom) <> 0 Then
                            If (c.Anchor And AnchorStyles.Top) <> 0 Then c.Size = New Point(c.Size.x, c.Size.y + d.y) Else c.Position.y += d.y
                        End If
                    Next
                End If
                RaiseEvent OnSizeChanged(Me)
            End Set
        End Property

        ' Position on screen.
        Public ReadOnly Property Location As Point
            Get
                Return If(_parent Is Nothing, Position, _parent.Location + Position)
            End Get
        End Property

        Public Function Hit(x As Integer, y As Integer) As Boolean
            Dim l = Location
            Return x >= l.x AndAlso y >= l.y AndAlso x < l.x + _size.x AndAlso y < l.y + _size.y
        End Function

        Public Function IsChildOf(control As Control) As Boolean
            Dim c = _parent
            While c IsNot Nothing
                If c Is control Then Return True
                c = c._parent
            End While
            Return False
        End Function

        Public ReadOnly Property IsFocused As Boolean
            Get
                Dim d = Desktop
                Return d IsNot Nothing AndAlso d.FocusedControl Is Me
            End Get
        End Property

        Public Sub Focus()
            Dim d = Desktop
            If d IsNot Nothing Then d.FocusedControl = Me
        End Sub

        Public Sub BringToFront()
            If _parent Is Nothing Then Return
            Dim p = _parent
            p.Controls.Remove(Me)
            p.Controls.Add(Me)
        End Sub

        Friend Sub Detach()
            Dim d = Desktop
            _parent = Nothing
            If d IsNot Nothing Then d.Forget(Me)
        End Sub

        ' Per-frame work: layout, the control's own update, then the children.
        Public Overridable Sub Update()
            If _controls IsNot Nothing Then LayoutChildren()
            OnUpdate()
            If Not Enabled Then
                SetBaseState(ControlState.Disabled)
            ElseIf BaseState() = ControlState.Disabled Then
                SetBaseState(ControlState.Default)
            End If
            If State <> _lastState Then
                _lastPrev = _lastState : _lastState = State
                _fade = 0
            End If
            _fade = If(FadeSpeed > 0, Math.Min(1.0F, _fade + GUI.TimeElapsed / FadeSpeed), 1.0F)
            If _controls IsNot Nothing Then
                For Each c In _controls.ToArray() : c.Update() : Next
            End If
            If AutoSize <> AutoSize.None Then
                Dim s = GetContentSize()
                Size = New Point(If((AutoSize And AutoSize.Horizontal) <> 0, s.x, _size.x), If((AutoSize And AutoSize.Vertical) <> 0, s.y, _size.y))
            End If
        End Sub

        Protected Overridable Sub OnUpdate()
        End Sub

        Friend Overridable ReadOnly Property CheckedNow As Boolean
            Get
                Return False
            End Get
        End Property

        ' State follows the mouse and focus events and the checked flag; a state set by the program stays until the next event.
        Friend Function BaseState() As ControlState
            Return If(State >= ControlState.Checked, CType(State - 5, ControlState), State)
        End Function

        Friend Sub SetBaseState(b As ControlState)
            State = If(CheckedNow, CType(b + 5, ControlState), b)
        End Sub

        ' Size that fits the content: the children's extent.
        Protected Overridable Function GetContentSize() As Point
            Dim w = 0, h = 0
            If _controls IsNot Nothing Then
                For Each c In _controls
                    If Not c.Visible OrElse c.Dock = DockStyle.Fill Then Continue For
                    w = Math.Max(w, c.Position.x + c.Size.x + c.Margin.Right)
                    h = Math.Max(h, c.Position.y + c.Size.y + c.Margin.Bottom)
                Next
            End If
            Return New Point(w, h)
        End Function

        ' Docked children take their edge of the area still free, in order; Fill ones take the rest.
        Protected Overridable Sub LayoutChildren()
            Dim x1 = 0, y1 = 0, x2 = _size.x, y2 = _size.y
            For pass = 0 To 1
                For Each c In _controls
                    If Not c.Visible OrElse c.Dock = DockStyle.None OrElse (c.Dock = DockStyle.Fill) <> (pass = 1) Then Continue For
                    Dim m = c.Margin, s = c.Size
                    Select Case c.Dock
                        Case DockStyle.Top
                            c.Position = New Point(x1 + m.Left, y1 + m.Top) : c.Size = New Point(x2 - x1 - m.Left - m.Right, s.y)
                            y1 += s.y + m.Top + m.Bottom
                        Case DockStyle.Bottom
                            c.Position = New Point(x1 + m.Left, y2 - s.y - m.Bottom) : c.Size = New Point(x2 - x1 - m.Left - m.Right, s.y)
                            y2 -= s.y + m.Top + m.Bottom
                        Case DockStyle.Left
                            c.Position = New Point(x1 + m.Left, y1 + m.Top) : c.Size = New Point(s.x, y2 - y1 - m.Top - m.Bottom)
                            x1 += s.x + m.Left + m.Right
                        Case DockStyle.Right
                            c.Position = New Point(x2 - s.x - m.Right, y1 + m.Top) : c.Size = New Point(s.x, y2 - y1 - m.Top - m.Bottom)
                            x2 -= s.x + m.Left + m.Right
                        Case Else
                            c.Position = New Point(x1 + m.Left, y1 + m.Top)
                            c.Size = New Point(Math.Max(0, x2 - x1 - m.Left - m.Right), Math.Max(0, y2 - y1 - m.Top - m.Bottom))
                    End Select
                Next
            Next
        End Sub

        ' Deepest visible control under the point that takes events; later children lie on top. A disabled control's
        ' parts take none either.
        Friend Function FindHot(x As Integer, y As Integer) As Control
            If Not Visible OrElse Not Enabled Then Return Nothing
            Dim inside = Hit(x, y)
            If Scissor AndAlso Not inside Then Return Nothing
            If _controls IsNot Nothing Then
                For i = _controls.Count - 1 To 0 Step -1
                    Dim r = _controls(i).FindHot(x, y)
                    If r IsNot Nothing Then Return r
                Next
            End If
            Return If(inside AndAlso Not NoEvents AndAlso Enabled, Me, Nothing)
        End Function

        Friend Sub Raise(kind As Integer)
            Dim d = Desktop, b = BaseState()
            Select Case kind
                Case 0 : b = ControlState.Pressed
                Case 2, 4 : b = If(d IsNot Nothing AndAlso d.HotControl Is Me, If(d.PressedControl Is Me, ControlState.Pressed, ControlState.Hot), b)
                Case 5 : b = If(IsFocused, ControlState.Focused, ControlState.Default)
                Case 6 : If b = ControlState.Default Then b = ControlState.Focused
                Case 7 : If b = ControlState.Focused Then b = ControlState.Default
            End Select
            If kind = 2 AndAlso b = ControlState.Pressed Then b = If(IsFocused, ControlState.Focused, ControlState.Default)
            If b <> ControlState.Disabled Then SetBaseState(b)
            Select Case kind
                Case 0 : RaiseEvent OnMouseDown(Me)
                Case 1 : RaiseEvent OnMousePress(Me)
                Case 2 : RaiseEvent OnMouseUp(Me)
                Case 3 : RaiseEvent OnMouseClick(Me)
                Case 4 : RaiseEvent OnMouseEnter(Me)
                Case 5 : RaiseEvent OnMouseLeave(Me)
                Case 6 : RaiseEvent OnGotFocus(Me)
                Case 7 : RaiseEvent OnLostFocus(Me)
            End Select
        End Sub

        Friend Overridable Sub OnPress()
        End Sub

        Friend Overridable Function HandleKey(k As KeyData, c As Char?) As KeyEventArgs
            Dim e As New KeyEventArgs()
            RaiseEvent OnKeyEvent(Me, e)
            Return e
        End Function

        ' Drawing: the style for the current state (blended from the last one while fading), then text, then children.
        Public Sub Draw()
            Dim d = Desktop
            Dim r = GUI.Renderer
            If r Is Nothing Then Return
            r.StartBatch()
            Render(1, New Rectangle(0, 0, If(d Is Nothing, 100000, d.Size.x), If(d Is Nothing, 100000, d.Size.y)))
            r.EndBatch()
        End Sub

        Private Sub Render(parentOpacity As Single, clip As Rectangle)
            If Not Visible Then Return
            Dim op = parentOpacity * Opacity
            Dim cs = GUI.GetStyle(Style)
            Dim st = cs.GetState(State)
            If _fade < 1 Then st = Blend(cs.GetState(_lastPrev), st, _fade)
            DrawStyle(st, op)
            DrawText(st, op)
            If _controls Is Nothing OrElse _controls.Count = 0 Then Return
            Dim inner = clip
            If Scissor Then
                Dim l = Location
                inner = New Rectangle(Math.Max(clip.x1, l.x), Math.Max(clip.y1, l.y), Math.Min(clip.x2, l.x + _size.x), Math.Min(clip.y2, l.y + _size.y))
                GUI.Renderer.Scissor(inner.x1, inner.y1, inner.x2, inner.y2)
            End If
            For Each c In _controls.ToArray() : c.Render(op, inner) : Next
            If Scissor Then GUI.Renderer.Scissor(clip.x1, clip.y1, clip.x2, clip.y2)
        End Sub

        Private Shared Function Blend(a As Style, b As Style, t As Single) As Style
            Dim s As New Style(b)
            s.Tint = Mix(a.Tint, b.Tint, t) : s.TextColor = Mix(a.TextColor, b.TextColor, t) : s.BackColor = Mix(a.BackColor, b.BackColor, t)
            Return s
        End Function

        Private Shared Function Mix(a As Integer, b As Integer, t As Single) As Integer
            Dim r = 0
            For sh = 0 To 24 Step 8
                Dim ca = (a >> sh) And 255, cb = (b >> sh) And 255
                r = r Or (CInt(ca + (cb - ca) * t) << sh)
            Next
            Return r
        End Function

        ' Multiplies two colours channel by channel (ARGB) and scales the alpha by an opacity.
        Friend Shared Function Modulate(a As Integer, b As Integer, opacity As Single) As Integer
            Dim r = 0
            For sh = 0 To 24 Step 8
                Dim v = ((a >> sh) And 255) * ((b >> sh) And 255) \ 255
                If sh = 24 Then v = CInt(v * Math.Max(0, Math.Min(1, opacity)))
                r = r Or (v << sh)
            Next
            Return r
        End Function

        Protected Overridable Sub DrawStyle(style As Style, opacity As Single)
            Dim r = GUI.Renderer, l = Location
            If Not String.IsNullOrEmpty(style.Texture) Then
                Dim tex = r.GetTexture(style.Texture)
                Dim color = Modulate(style.Tint, Tint, opacity)
                Dim uv = style.TextureUV
                If Not style.GridEnabled Then
                    r.DrawTexture(tex, l.x, l.y, _size.x, _size.y, uv, color)
                    Return
                End If
                ' Nine-slice: the grid margins are texture pixels kept unscaled at the corners and edges.
                Dim ts = r.GetTextureSize(tex)
                Dim g = style.Grid
                Dim xs = {l.x, l.x + g.Left, l.x + _size.x - g.Right, l.x + _size.x}
                Dim ys = {l.y, l.y + g.Top, l.y + _size.y - g.Bottom, l.y + _size.y}
                Dim us = {uv.U1, uv.U1 + g.Left / Math.Max(1, ts.x), uv.U2 - g.Right / Math.Max(1, ts.x), uv.U2}
                Dim vs = {uv.V1, uv.V1 + g.Top / Math.Max(1, ts.y), uv.V2 - g.Bottom / Math.Max(1, ts.y), uv.V2}
                For j = 0 To 2
                    For i = 0 To 2
                        If xs(i + 1) > xs(i) AndAlso ys(j + 1) > ys(j) Then
                            r.DrawTexture(tex, xs(i), ys(j), xs(i + 1) - xs(i), ys(j + 1) - ys(j), New UVCoords(CSng(us(i)), CSng(vs(j)), CSng(us(i + 1)), CSng(vs(j + 1))), color)
                        End If
                    Next
                Next
            ElseIf style.BackColor <> 0 Then
                r.DrawBox(l.x, l.y, _size.x, _size.y, Modulate(style.BackColor, Tint, opacity))
            End If
        End Sub

        Protected Overridable Sub DrawText(style As Style, opacity As Single)
        End Sub

        ' Top-left corner for a block of text of the given size, aligned inside the control less the text padding.
        Friend Function TextOrigin(style As Style, ts As Point) As Point
            Dim l = Location, p = style.TextPadding
            Dim col = CInt(style.TextAlign) Mod 3, row = CInt(style.TextAlign) \ 3
            Return New Point(l.x + p.Left + col * (_size.x - p.Left - p.Right - ts.x) \ 2, l.y + p.Top + row * (_size.y - p.Top - p.Bottom - ts.y) \ 2)
        End Function
    End Class
End Namespace
