' Stand-in for the TrueVision3D 6.5 library (MTV3D65): keyboard and mouse input, written from the program's calls.
' Reports the real state of the program's window: key events (as DirectInput scan codes) and the wheel come from a message filter,
' the cursor and buttons from System.Windows.Forms.Control.
Namespace MTV3D65

    Public Class TVInputEngine
        Implements IMessageFilter

        Private Const WM_KEYDOWN As Integer = &H100, WM_KEYUP As Integer = &H101, WM_SYSKEYDOWN As Integer = &H104, WM_SYSKEYUP As Integer = &H105, WM_MOUSEWHEEL As Integer = &H20A
        Private Shared ReadOnly ScanCodes As New Dictionary(Of Keys, Integer)
        Private ReadOnly mEvents As New Queue(Of TV_KEYDATA)
        Private ReadOnly mDown(255) As Boolean
        Private mWheel As Integer, mLastX As Integer, mLastY As Integer, mLastWheel As Integer, mFirst As Boolean = True

        Shared Sub New()
            Dim rows = {"QWERTYUIOP", "ASDFGHJKL", "ZXCVBNM"}, starts = {16, 30, 44}
            For r As Integer = 0 To 2
                For i As Integer = 0 To rows(r).Length - 1
                    ScanCodes(CType(AscW(rows(r)(i)), Keys)) = starts(r) + i
                Next
            Next
            For i As Integer = 1 To 9
                ScanCodes(Keys.D0 + i) = i + 1
            Next
            For i As Integer = 0 To 9
                ScanCodes(Keys.F1 + i) = 59 + i
            Next
            Dim pairs = {Keys.D0, 11, Keys.Escape, 1, Keys.OemMinus, 12, Keys.Oemplus, 13, Keys.Back, 14, Keys.Tab, 15, Keys.OemOpenBrackets, 26,
                Keys.OemCloseBrackets, 27, Keys.Return, 28, Keys.ControlKey, 29, Keys.LControlKey, 29, Keys.OemSemicolon, 39, Keys.OemQuotes, 40,
                Keys.Oemtilde, 41, Keys.ShiftKey, 42, Keys.LShiftKey, 42, Keys.OemPipe, 43, Keys.Oemcomma, 51, Keys.OemPeriod, 52, Keys.OemQuestion, 53,
                Keys.RShiftKey, 54, Keys.Multiply, 55, Keys.Menu, 56, Keys.LMenu, 56, Keys.Space, 57, Keys.Capital, 58, Keys.NumLock, 69, Keys.Scroll, 70,
                Keys.NumPad7, 71, Keys.NumPad8, 72, Keys.NumPad9, 73, Keys.Subtract, 74, Keys.NumPad4, 75, Keys.NumPad5, 76, Keys.NumPad6, 77,
                Keys.Add, 78, Keys.NumPad1, 79, Keys.NumPad2, 80, Keys.NumPad3, 81, Keys.NumPad0, 82, Keys.Decimal, 83, Keys.F11, 87, Keys.F12, 88,
                Keys.RControlKey, 157, Keys.Divide, 181, Keys.RMenu, 184, Keys.Pause, 197, Keys.Home, 199, Keys.Up, 200, Keys.PageUp, 201,
                Keys.Left, 203, Keys.Right, 205, Keys.End, 207, Keys.Down, 208, Keys.PageDown, 209, Keys.Insert, 210, Keys.Delete, 211}
            For i As Integer = 0 To pairs.Length - 1 Step 2
                ScanCodes(CType(pairs(i), Keys)) = CInt(pairs(i + 1))
            Next
        End Sub

        Public Function Initialize(Optional ByVal bKeyboard As Boolean = True, Optional ByVal bMouse As Boolean = True) As Boolean
            Application.AddMessageFilter(Me)
            Return True
        End Function

        ' A key goes by its virtual-key code alone, the same on its press and its release: under Mono a key message's LParam holds
        ' no Windows extended flag (bit 24 is set on some presses, never on releases) and no scan code (bits 16-23 are X key codes).
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Select Case m.Msg
                Case WM_MOUSEWHEEL
                    mWheel += CInt(m.WParam.ToInt64() << 32 >> 48) ' the signed high word of WParam's low 32 bits
                Case WM_KEYDOWN, WM_KEYUP, WM_SYSKEYDOWN, WM_SYSKEYUP
                    Dim code As Integer
                    If Not ScanCodes.TryGetValue(CType(m.WParam.ToInt64() And &HFFFF, Keys), code) Then Exit Select
                    Dim down As Boolean = (m.Msg = WM_KEYDOWN OrElse m.Msg = WM_SYSKEYDOWN)
                    If down = mDown(code) Then Exit Select
                    mDown(code) = down
                    SyncLock mEvents
                        mEvents.Enqueue(New TV_KEYDATA With {.Key = code, .Pressed = If(down, 1, 0), .Released = If(down, 0, 1)})
                    End SyncLock
            End Select
            Return False
        End Function

        ' Hands out the key events since the last call, oldest first.
        Public Sub GetKeyBuffer(ByRef keys() As TV_KEYDATA, ByRef iCount As Integer)
            If keys Is Nothing OrElse keys.Length = 0 Then ReDim keys(255)
            SyncLock mEvents
                iCount = Math.Min(keys.Length, mEvents.Count)
                For i As Integer = 0 To iCount - 1
                    keys(i) = mEvents.Dequeue()
                Next
            End SyncLock
        End Sub

        Private Function Cursor() As Point
            Dim c As Control = If(Scene3D.Window = IntPtr.Zero, Nothing, Control.FromHandle(Scene3D.Window))
            If c Is Nothing Then c = Form.ActiveForm
            Return If(c Is Nothing, Control.MousePosition, c.PointToClient(Control.MousePosition))
        End Function

        ' Cursor in window coordinates, buttons (left, right, middle, first extra) and the wheel total.
        Public Sub GetAbsMouseState(ByRef iX As Integer, ByRef iY As Integer, ByRef b1 As Boolean, ByRef b2 As Boolean, ByRef b3 As Boolean, ByRef b4 As Boolean, ByRef iWheel As Integer)
            Dim p = Cursor(), b = Control.MouseButtons
            iX = p.X : iY = p.Y : iWheel = mWheel
            b1 = (b And MouseButtons.Left) <> 0 : b2 = (b And MouseButtons.Right) <> 0
            b3 = (b And MouseButtons.Middle) <> 0 : b4 = (b And MouseButtons.XButton1) <> 0
        End Sub

        ' Movement and wheel change since the previous call, with the current buttons.
        Public Sub GetMouseState(ByRef iDX As Integer, ByRef iDY As Integer, ByRef b1 As Boolean, ByRef b2 As Boolean, ByRef b3 As Boolean, ByRef b4 As Boolean, ByRef iDWheel As Integer)
            Dim x, y, w As Integer
            GetAbsMouseState(x, y, b1, b2, b3, b4, w)
            If mFirst Then mLastX = x : mLastY = y : mLastWheel = w : mFirst = False
            iDX = x - mLastX : iDY = y - mLastY : iDWheel = w - mLastWheel
            mLastX = x : mLastY = y : mLastWheel = w
        End Sub
    End Class

End Namespace
