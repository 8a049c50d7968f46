' Stand-in for the Squid GUI library (small working replacement written from the program's calls):
' global state - renderer, named styles, and the mouse/keyboard/time input the program feeds in.
Namespace Squid
    Public NotInheritable Class GUI
        Public Shared Renderer As ISquidRenderer
        Public Shared TimeElapsed As Single
        Public Shared DoubleClickSpeed As Single
        Public Shared KeyBuffer As KeyData() = {}
        Private Shared ReadOnly Styles As New Dictionary(Of String, ControlStyle)
        Public Shared MousePosition As Point
        Public Shared MouseScroll As Integer
        Friend Shared Buttons(3) As Boolean

        ' An unknown name gets a new plain style stored under it, so what callers set on it is kept.
        Public Shared Function GetStyle(name As String) As ControlStyle
            If name Is Nothing Then name = ""
            Dim s As ControlStyle = Nothing
            If Not Styles.TryGetValue(name, s) Then
                s = New ControlStyle()
                Styles(name) = s
            End If
            Return s
        End Function

        Public Shared Sub AddStyle(name As String, style As ControlStyle)
            Styles(If(name, "")) = style
        End Sub

        Public Shared Sub SetMouse(x As Integer, y As Integer, scroll As Integer)
            MousePosition = New Point(x, y)
            MouseScroll = scroll
        End Sub

        Public Shared Sub SetButtons(buttons As Boolean())
            For i = 0 To 3
                GUI.Buttons(i) = buttons IsNot Nothing AndAlso i < buttons.Length AndAlso buttons(i)
            Next
        End Sub

        ' Keys stay held from their Pressed entry until a Released one.
        Private Shared ReadOnly Held As New HashSet(Of Integer)
        Public Shared Sub SetKeyboard(keys As KeyData())
            KeyBuffer = If(keys, New KeyData() {})
            For Each k In KeyBuffer
                If k.Pressed Then Held.Add(k.Scancode)
                If k.Released Then Held.Remove(k.Scancode)
            Next
        End Sub

        Friend Shared Function IsDown(key As Keys) As Boolean
            Return Held.Contains(key)
        End Function

        ' Windows virtual-key code to keyboard scancode (set 1), as MapVirtualKey does for a US layout.
        Private Const VkRows As String = "1234567890QWERTYUIOPASDFGHJKLZXCVBNM"
        Private Shared ReadOnly VkScans As Integer() = {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 30, 31, 32, 33, 34, 35, 36, 37, 38, 44, 45, 46, 47, 48, 49, 50}
        Private Shared ReadOnly VkOther As New Dictionary(Of Integer, Integer) From {
            {8, 14}, {9, 15}, {13, 28}, {16, 42}, {17, 29}, {18, 56}, {27, 1}, {32, 57}, {33, 201}, {34, 209}, {35, 207}, {36, 199},
            {37, 203}, {38, 200}, {39, 205}, {40, 208}, {45, 210}, {46, 211}, {186, 39}, {187, 13}, {188, 51}, {189, 12}, {190, 52},
            {191, 53}, {192, 41}, {219, 26}, {220, 43}, {221, 27}, {222, 40}}

        Public Shared Function VirtualKeyToScancode(key As Integer) As Integer
            Dim i = VkRows.IndexOf(ChrW(key))
            If i >= 0 AndAlso key < 128 Then Return VkScans(i)
            If key >= 112 AndAlso key <= 121 Then Return 59 + key - 112
            Dim s As Integer
            Return If(VkOther.TryGetValue(key, s), s, 0)
        End Function

        ' Character typed by a scancode, US layout; Nothing for keys that type none.
        Private Const Plain As String = "  1234567890-=  qwertyuiop[]  asdfghjkl;'` \zxcvbnm,./"
        Private Const Shifted As String = "  !@#$%^&*()_+  QWERTYUIOP{}  ASDFGHJKL:""~ |ZXCVBNM<>?"
        Friend Shared Function CharOf(scancode As Integer, shift As Boolean) As Char?
            If scancode = 57 Then Return " "c
            If scancode < 2 OrElse scancode >= Plain.Length Then Return Nothing
            Dim c = If(shift, Shifted, Plain)(scancode)
            If c = " "c Then Return Nothing
            Return c
        End Function
    End Class
End Namespace
