' Stand-in for the Squid GUI library (small working replacement written from the program's calls):
' value types, enums, key data and the renderer interface the program implements.
Namespace Squid
    Public Structure Point
        Public x As Integer
        Public y As Integer
        Public Sub New(x As Integer, y As Integer)
            Me.x = x : Me.y = y
        End Sub
        Public Shared ReadOnly Zero As Point
        Public Shared Operator +(a As Point, b As Point) As Point
            Return New Point(a.x + b.x, a.y + b.y)
        End Operator
        Public Shared Operator -(a As Point, b As Point) As Point
            Return New Point(a.x - b.x, a.y - b.y)
        End Operator
        Public Shared Widening Operator CType(s As System.Drawing.Size) As Point
            Return New Point(s.Width, s.Height)
        End Operator
        Public Shared Operator =(a As Point, b As Point) As Boolean
            Return a.x = b.x AndAlso a.y = b.y
        End Operator
        Public Shared Operator <>(a As Point, b As Point) As Boolean
            Return Not a = b
        End Operator
    End Structure

    ' Four numbers as given to the constructor; callers pass position and size.
    Public Structure Rectangle
        Public x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer
        Public Sub New(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            Me.x1 = x1 : Me.y1 = y1 : Me.x2 = x2 : Me.y2 = y2
        End Sub
    End Structure

    Public Structure Margin
        Public Left As Integer, Top As Integer, Right As Integer, Bottom As Integer
        Public Sub New(all As Integer)
            Me.New(all, all, all, all)
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Structure

    Public Structure UVCoords
        Public U1 As Single, V1 As Single, U2 As Single, V2 As Single
        Public Sub New(u1 As Single, v1 As Single, u2 As Single, v2 As Single)
            Me.U1 = u1 : Me.V1 = v1 : Me.U2 = u2 : Me.V2 = v2
        End Sub
    End Structure

    <Flags> Public Enum AnchorStyles
        None = 0
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum DockStyle
        None
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    <Flags> Public Enum AutoSize
        None = 0
        Horizontal = 1
        Vertical = 2
        HorizontalVertical = 3
    End Enum

    Public Enum ContentAlignment
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Enum ControlState
        [Default]
        Hot
        Pressed
        Disabled
        Focused
        Checked
        CheckedHot
        CheckedPressed
        CheckedDisabled
        CheckedFocused
        MouseOver = Hot
        MouseDown = Pressed
        MouseOverChecked = CheckedHot
        MouseDownChecked = CheckedPressed
    End Enum

    ' Keyboard scancodes (set 1), the values the program feeds through GUI.SetKeyboard.
    Public Enum Keys
        ESCAPE = 1
        BACKSPACE = 14
        TAB = 15
        [RETURN] = 28
        LEFTCONTROL = 29
        LEFTSHIFT = 42
        RIGHTSHIFT = 54
        A = 30
        C = 46
        V = 47
        X = 45
        HOME = 199
        UPARROW = 200
        LEFTARROW = 203
        RIGHTARROW = 205
        [END] = 207
        DOWNARROW = 208
        DELETE = 211
    End Enum

    Public Structure KeyData
        Public Scancode As Integer
        Public Pressed As Boolean
        Public Released As Boolean
        Public ReadOnly Property Key As Keys
            Get
                Return CType(Scancode, Keys)
            End Get
        End Property
    End Structure

    Public Class KeyEventArgs
        Inherits EventArgs
        Public Cancel As Boolean
    End Class

    Public Class Font
        Public Name As String, Family As String
        Public Size As Integer
        Public Bold As Boolean, Underlined As Boolean, Italic As Boolean, International As Boolean
    End Class

    Public Delegate Sub SizeChangedEventHandler(sender As Control)

    Public Interface ISquidRenderer
        Function GetTexture(name As String) As Integer
        Function GetFont(name As String) As Integer
        Function GetTextSize(text As String, font As Integer) As Point
        Function GetTextureSize(texture As Integer) As Point
        Sub DrawBox(x As Integer, y As Integer, w As Integer, h As Integer, color As Integer)
        Sub DrawText(text As String, x As Integer, y As Integer, font As Integer, color As Integer)
        Sub DrawTexture(texture As Integer, x As Integer, y As Integer, w As Integer, h As Integer, uv As UVCoords, color As Integer)
        Sub Scissor(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Sub StartBatch()
        Sub EndBatch()
        Sub Dispose()
    End Interface
End Namespace
