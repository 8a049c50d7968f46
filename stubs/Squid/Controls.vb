' Stand-in for the Squid GUI library (small working replacement written from the program's calls):
' the concrete controls - frames, labels, buttons, text boxes, scroll bars, panels, flow panels, desktop.
Namespace Squid
    ' A plain container; a Movable frame follows the mouse while it is held pressed.
    Public Class Frame
        Inherits Control
        Public AutoSetup As Boolean
        Public Movable As Boolean
        Public Text As String
    End Class

    Public Class Label
        Inherits Control
        Public Text As String
        Public TextWrap As Boolean

        ' The text split into lines: at line breaks and, with TextWrap, between words to fit the width.
        Private Function GetLines(font As Integer, style As Style) As List(Of String)
            Dim lines As New List(Of String)
            Dim width = Size.x - style.TextPadding.Left - style.TextPadding.Right
            For Each para In If(Text, "").Replace(vbCrLf, vbLf).Split(ChrW(10))
                If Not TextWrap Then lines.Add(para) : Continue For
                Dim line = ""
                For Each word In para.Split(" "c)
                    Dim t = If(line = "", word, line & " " & word)
                    If line <> "" AndAlso GUI.Renderer.GetTextSize(t, font).x > width Then
                        lines.Add(line) : line = word
                    Else
                        line = t
                    End If
                Next
                lines.Add(line)
            Next
            Return lines
        End Function

        Private Function Measure(style As Style, ByRef lines As List(Of String), ByRef lineHeight As Integer) As Point
            Dim r = GUI.Renderer, font = r.GetFont(style.Font)
            lines = GetLines(font, style)
            lineHeight = r.GetTextSize("Xg", font).y
            Dim w = 0
            For Each ln In lines
                w = Math.Max(w, r.GetTextSize(ln, font).x)
            Next
            Return New Point(w, lineHeight * lines.Count)
        End Function

        Protected Overrides Function GetContentSize() As Point
            If GUI.Renderer Is Nothing Then Return Size
            Dim st = GUI.GetStyle(Style).GetState(State), lines As List(Of String) = Nothing, lh As Integer
            Dim ts = Measure(st, lines, lh), p = st.TextPadding
            Return New Point(If(TextWrap, Size.x, ts.x + p.Left + p.Right), ts.y + p.Top + p.Bottom)
        End Function

        Protected Overrides Sub DrawText(style As Style, opacity As Single)
            If Text = "" Then Return
            Dim r = GUI.Renderer, font = r.GetFont(style.Font), lines As List(Of String) = Nothing, lh As Integer
            Dim o = TextOrigin(style, Measure(style, lines, lh))
            Dim col = CInt(style.TextAlign) Mod 3, block = Measure(style, lines, lh).x
            Dim color = Modulate(style.TextColor, -1, opacity)
            For Each ln In lines
                Dim w = r.GetTextSize(ln, font).x
                r.DrawText(ln, o.x + col * (block - w) \ 2, o.y, font, color)
                o.y += lh
            Next
        End Sub
    End Class

    Public Class Button
        Inherits Label
        Private _checked As Boolean
        Public Event CheckedChanged(sender As Control)

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                Dim b = BaseState()
                _checked = value
                SetBaseState(b)
                RaiseEvent CheckedChanged(Me)
            End Set
        End Property

        Friend Overrides ReadOnly Property CheckedNow As Boolean
            Get
                Return _checked
            End Get
        End Property
    End Class

    ' One-line text entry with caret and selection; typing, Backspace/Delete, arrows, Home/End and clicks edit it.
    Public Class TextBox
        Inherits Control
        Private _text As String
        Private _caret, _anchor, _scroll As Integer
        Private _blink As Single

        Public Property Text As String
            Get
                Return If(_text, "")
            End Get
            Set(value As String)
                _text = value
                SetCursor(_caret)
            End Set
        End Property

        Public Sub SetCursor(index As Integer)
            _caret = Math.Max(0, Math.Min(Text.Length, index))
            _anchor = _caret
        End Sub

        Public Function GetCursor() As Integer
            Return _caret
        End Function

        Public Sub [Select](start As Integer, [end] As Integer)
            _anchor = Math.Max(0, Math.Min(Text.Length, start))
            _caret = Math.Max(0, Math.Min(Text.Length, [end]))
        End Sub

        Public ReadOnly Property SelectionStart As Integer
            Get
                Return Math.Min(_caret, _anchor)
            End Get
        End Property

        Public ReadOnly Property SelectionEnd As Integer
            Get
                Return Math.Max(_caret, _anchor)
            End Get
        End Property

        Public ReadOnly Property Selection As String
            Get
                Return Text.Substring(SelectionStart, SelectionEnd - SelectionStart)
            End Get
        End Property

        Private Sub Replace(s As String)
            Dim a = SelectionStart
            Text = Text.Remove(a, SelectionEnd - a).Insert(a, s)
            SetCursor(a + s.Length)
        End Sub

        ' Handlers of OnKeyEvent see the key first; setting Cancel stops the edit.
        Friend Overrides Function HandleKey(k As KeyData, c As Char?) As KeyEventArgs
            Dim e = MyBase.HandleKey(k, c)
            If e.Cancel Then Return e
            Dim ctrl = GUI.IsDown(Keys.LEFTCONTROL)
            Dim shift = GUI.IsDown(Keys.LEFTSHIFT) OrElse GUI.IsDown(Keys.RIGHTSHIFT)
            Dim moved = -1
            Select Case k.Key
                Case Keys.BACKSPACE
                    If SelectionEnd = SelectionStart AndAlso _caret > 0 Then _anchor = _caret - 1
                    Replace("")
                Case Keys.DELETE
                    If SelectionEnd = SelectionStart AndAlso _caret < Text.Length Then _anchor = _caret + 1
                    Replace("")
                Case Keys.LEFTARROW : moved = _caret - 1
                Case Keys.RIGHTARROW : moved = _caret + 1
                Case Keys.HOME : moved = 0
                Case Keys.END : moved = Text.Length
                Case Else
                    If c.HasValue AndAlso Not ctrl Then Replace(c.Value.ToString())
            End Select
            If moved >= 0 Then
                _caret = Math.Max(0, Math.Min(Text.Length, moved))
                If Not shift Then _anchor = _caret
            End If
            _blink = 0
            Return e
        End Function

        Private Function Width(s As String, font As Integer) As Integer
            Return GUI.Renderer.GetTextSize(s, font).x
        End Function

        ' A click puts the caret at the character boundary nearest the mouse.
        Friend Overrides Sub OnPress()
            If GUI.Renderer Is Nothing Then Return
            Dim st = GUI.GetStyle(Style).GetState(State), font = GUI.Renderer.GetFont(st.Font)
            Dim x = GUI.MousePosition.x - TextOrigin(st, New Point(Width(Text, font), 0)).x - _scroll
            Dim best = 0
            For i = 1 To Text.Length
                If Math.Abs(Width(Text.Substring(0, i), font) - x) < Math.Abs(Width(Text.Substring(0, best), font) - x) Then best = i
            Next
            SetCursor(best)
        End Sub

        Protected Overrides Sub OnUpdate()
            _blink = (_blink + GUI.TimeElapsed) Mod 1000
        End Sub

        ' The text scrolls sideways so the caret stays inside; the selection gets a box and the caret a blinking bar.
        Protected Overrides Sub DrawText(style As Style, opacity As Single)
            Dim r = GUI.Renderer, font = r.GetFont(style.Font)
            Dim inner = Size.x - style.TextPadding.Left - style.TextPadding.Right
            Dim full = r.GetTextSize(Text & "|", font)
            Dim o = TextOrigin(style, New Point(Width(Text, font), full.y))
            Dim cx = Width(Text.Substring(0, _caret), font)
            If cx + _scroll > inner Then _scroll = inner - cx
            If cx + _scroll < 0 Then _scroll = -cx
            Dim first = 0
            While first < Text.Length AndAlso Width(Text.Substring(0, first), font) + _scroll < 0 : first += 1 : End While
            Dim shown = Text.Substring(first)
            Dim sx = o.x + _scroll + Width(Text.Substring(0, first), font)
            While shown <> "" AndAlso sx - o.x + Width(shown, font) > inner + 1 : shown = shown.Substring(0, shown.Length - 1) : End While
            Dim color = Modulate(style.TextColor, -1, opacity)
            If SelectionEnd > SelectionStart Then
                Dim a = Width(Text.Substring(0, SelectionStart), font), b = Width(Text.Substring(0, SelectionEnd), font)
                r.DrawBox(o.x + _scroll + a, o.y, b - a, full.y, Modulate(color, &H60FFFFFF, 1))
            End If
            If shown <> "" Then r.DrawText(shown, sx, o.y, font, color)
            If IsFocused AndAlso _blink < 500 Then r.DrawBox(o.x + _scroll + cx, o.y, 1, full.y, color)
        End Sub
    End Class

    ' The track of a scroll bar; its Button is the thumb.
    Public Class Slider
        Inherits Frame
        Public Button As Button
        Protected Overrides Sub Initialize()
            Button = New Button() With {.AllowFocus = False}
            AllowFocus = False
            Controls.Add(Button)
        End Sub
    End Class

    ' Value runs 0..1; Scale is the thumb's share of the track. Dragging the thumb, clicking the track or the end buttons moves it.
    Public MustInherit Class ScrollBar
        Inherits Frame
        Public Slider As Slider
        Public ButtonUp As Button, ButtonDown As Button
        Private _value, _scale As Single
        Private _grab As Integer = -1
        Public Event OnValueChanged(sender As Control)

        Protected MustOverride ReadOnly Property Horizontal As Boolean

        Protected Overrides Sub Initialize()
            _scale = 0.2F
            ButtonUp = New Button() With {.AllowFocus = False, .Dock = If(Horizontal, DockStyle.Left, DockStyle.Top)}
            ButtonDown = New Button() With {.AllowFocus = False, .Dock = If(Horizontal, DockStyle.Right, DockStyle.Bottom)}
            Slider = New Slider() With {.Dock = DockStyle.Fill}
            Controls.Add(ButtonUp) : Controls.Add(ButtonDown) : Controls.Add(Slider)
            AddHandler ButtonUp.OnMouseClick, Sub() Value -= 0.1F
            AddHandler ButtonDown.OnMouseClick, Sub() Value += 0.1F
        End Sub

        Public Property Value As Single
            Get
                Return _value
            End Get
            Set(v As Single)
                v = Math.Max(0, Math.Min(1, v))
                If v = _value Then Return
                _value = v
                RaiseEvent OnValueChanged(Me)
            End Set
        End Property

        Public Property Scale As Single
            Get
                Return _scale
            End Get
            Set(v As Single)
                _scale = Math.Max(0, Math.Min(1, v))
            End Set
        End Property

        Private Function Axis(p As Point) As Integer
            Return If(Horizontal, p.x, p.y)
        End Function

        Protected Overrides Sub OnUpdate()
            Dim track = Axis(Slider.Size), btn = Math.Max(Math.Min(8, track), CInt(track * _scale))
            Dim room = Math.Max(1, track - btn)
            Dim d = Desktop, m = Axis(GUI.MousePosition) - Axis(Slider.Location)
            Dim pressed = If(d Is Nothing, Nothing, d.PressedControl)
            If pressed Is Slider.Button Then
                If _grab < 0 Then _grab = m - Axis(Slider.Button.Position)
                Value = CSng((m - _grab) / room)
            Else
                _grab = -1
                If pressed Is Slider Then Value = CSng((m - btn / 2) / room)
            End If
            Dim pos = CInt(_value * (track - btn))
            If Horizontal Then
                Slider.Button.Position = New Point(pos, 0) : Slider.Button.Size = New Point(btn, Slider.Size.y)
            Else
                Slider.Button.Position = New Point(0, pos) : Slider.Button.Size = New Point(Slider.Size.x, btn)
            End If
        End Sub
    End Class

    Public Class HScrollbar
        Inherits ScrollBar
        Protected Overrides ReadOnly Property Horizontal As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Public Class VScrollbar
        Inherits ScrollBar
        Protected Overrides ReadOnly Property Horizontal As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ' Scrolling view: Content sits in ClipFrame and is moved by the bars; the wheel over it scrolls.
    Public Class Panel
        Inherits Frame
        Public ClipFrame As Frame, Content As Frame
        Public VScroll As VScrollbar, HScroll As HScrollbar

        Protected Overrides Sub Initialize()
            VScroll = New VScrollbar() With {.Dock = DockStyle.Right, .Size = New Point(12, 12)}
            HScroll = New HScrollbar() With {.Dock = DockStyle.Bottom, .Size = New Point(12, 12), .Visible = False}
            ClipFrame = New Frame() With {.Dock = DockStyle.Fill, .Scissor = True, .NoEvents = True}
            Content = New Frame() With {.AutoSize = AutoSize.Vertical, .NoEvents = True}
            ClipFrame.Controls.Add(Content)
            Controls.Add(VScroll) : Controls.Add(HScroll) : Controls.Add(ClipFrame)
        End Sub

        Protected Overrides Sub OnUpdate()
            Dim c = Content.Size, v = ClipFrame.Size
            If (Content.AutoSize And AutoSize.Horizontal) = 0 Then Content.Size = New Point(v.x, c.y) : c = Content.Size
            VScroll.Visible = c.y > v.y
            HScroll.Visible = c.x > v.x
            VScroll.Scale = If(c.y > 0, CSng(v.y / c.y), 1)
            HScroll.Scale = If(c.x > 0, CSng(v.x / c.x), 1)
            Dim d = Desktop
            If GUI.MouseScroll <> 0 AndAlso VScroll.Visible AndAlso d IsNot Nothing AndAlso d.HotControl IsNot Nothing AndAlso (d.HotControl Is Me OrElse d.HotControl.IsChildOf(Me)) Then
                VScroll.Value += GUI.MouseScroll * 40.0F / Math.Max(1, c.y - v.y)
            End If
            Content.Position = New Point(-CInt(HScroll.Value * Math.Max(0, c.x - v.x)), -CInt(VScroll.Value * Math.Max(0, c.y - v.y)))
        End Sub
    End Class

    ' Places its children one after another left to right, wrapping to a new row at its width.
    Public Class FlowLayoutPanel
        Inherits Frame
        Protected Overrides Sub LayoutChildren()
            MyBase.LayoutChildren()
            Dim x = 0, y = 0, rowH = 0
            For Each c In Controls
                If Not c.Visible OrElse c.Dock <> DockStyle.None Then Continue For
                Dim w = c.Size.x + c.Margin.Left + c.Margin.Right
                If x > 0 AndAlso x + w > Size.x AndAlso (AutoSize And AutoSize.Horizontal) = 0 Then
                    x = 0 : y += rowH : rowH = 0
                End If
                c.Position = New Point(x + c.Margin.Left, y + c.Margin.Top)
                x += w
                rowH = Math.Max(rowH, c.Size.y + c.Margin.Top + c.Margin.Bottom)
            Next
        End Sub
    End Class

    Public Class MenuStrip
        Inherits FlowLayoutPanel
    End Class

    Public Class MenuItem
        Inherits Button
    End Class

    ' Root of a control tree: tracks the hot, pressed and focused controls and routes the GUI input to them.
    Public Class Desktop
        Inherits Frame
        Public ShowCursor As Boolean
        Private _hot, _pressed, _focused As Control
        Private _lastMouse As Point
        Private _wasDown As Boolean
        Private _lastKeys As KeyData()

        Public ReadOnly Property HotControl As Control
            Get
                Return _hot
            End Get
        End Property

        Friend ReadOnly Property PressedControl As Control
            Get
                Return _pressed
            End Get
        End Property

        Public Property FocusedControl As Control
            Get
                Return _focused
            End Get
            Set(value As Control)
                If value Is _focused Then Return
                Dim old = _focused
                _focused = value
                If old IsNot Nothing Then old.Raise(7)
                If value IsNot Nothing Then value.Raise(6)
            End Set
        End Property

        Friend Sub Forget(c As Control)
            If _hot IsNot Nothing AndAlso (_hot Is c OrElse _hot.IsChildOf(c)) Then _hot = Nothing
            If _pressed IsNot Nothing AndAlso (_pressed Is c OrElse _pressed.IsChildOf(c)) Then _pressed = Nothing
            If _focused IsNot Nothing AndAlso (_focused Is c OrElse _focused.IsChildOf(c)) Then _focused = Nothing
        End Sub

        Public Overrides Sub Update()
            Dim m = GUI.MousePosition
            Dim hot = If(FindHot(m.x, m.y), Me)
            If hot IsNot _hot Then
                Dim old = _hot
                _hot = hot
                If old IsNot Nothing Then old.Raise(5)
                hot.Raise(4)
            End If
            Dim down = GUI.Buttons(0)
            If down AndAlso Not _wasDown Then
                _pressed = hot
                Dim f = hot
                While f IsNot Nothing AndAlso Not f.AllowFocus : f = f.Parent : End While
                FocusedControl = f
                hot.Raise(0)
                hot.OnPress()
            End If
            If _pressed IsNot Nothing AndAlso down Then
                _pressed.Raise(1)
                Dim f = TryCast(_pressed, Frame)
                If f IsNot Nothing AndAlso f.Movable Then f.Position += m - _lastMouse
            End If
            _lastMouse = m
            _wasDown = down
            If _pressed IsNot Nothing AndAlso Not down Then
                Dim p = _pressed
                _pressed = Nothing
                p.Raise(2)
                If p Is _hot Then p.Raise(3)
            End If
            If _focused IsNot Nothing AndAlso GUI.KeyBuffer IsNot _lastKeys Then
                Dim shift = GUI.IsDown(Keys.LEFTSHIFT) OrElse GUI.IsDown(Keys.RIGHTSHIFT)
                For Each k In GUI.KeyBuffer
                    If k.Pressed AndAlso _focused IsNot Nothing Then _focused.HandleKey(k, GUI.CharOf(k.Scancode, shift))
                Next
            End If
            _lastKeys = GUI.KeyBuffer
            MyBase.Update()
        End Sub
    End Class
End Namespace
