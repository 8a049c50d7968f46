' Stand-in for the Squid GUI library (small working replacement written from the program's calls):
' per-state looks (Style) and the named set of them a control uses (ControlStyle).
Namespace Squid
    Public Class Style
        Public Texture As String = ""
        Public TextureUV As New UVCoords(0, 0, 1, 1)
        Public Tint As Integer = -1
        Public TextColor As Integer = -1
        Public BackColor As Integer
        Public Font As String = "default"
        Public TextAlign As ContentAlignment = ContentAlignment.TopLeft
        Public TextPadding As Margin
        Public Grid As Margin
        Public GridEnabled As Boolean
        Public Sub New()
        End Sub
        Public Sub New(other As Style)
            If other IsNot Nothing Then
                Texture = other.Texture : TextureUV = other.TextureUV : Tint = other.Tint : TextColor = other.TextColor
                BackColor = other.BackColor : Font = other.Font : TextAlign = other.TextAlign
                TextPadding = other.TextPadding : Grid = other.Grid : GridEnabled = other.GridEnabled
            End If
        End Sub
    End Class

    ' Setting a look on the ControlStyle sets it on every state.
    Public Class ControlStyle
        Public [Default], Hot, Pressed, Disabled, Focused, Checked, CheckedHot, CheckedPressed, CheckedDisabled, CheckedFocused As Style
        Public Sub New()
            Me.New(Nothing)
        End Sub
        Public Sub New(other As ControlStyle)
            For i = 0 To 9
                SetState(CType(i, ControlState), New Style(If(other Is Nothing, Nothing, other.GetState(CType(i, ControlState)))))
            Next
        End Sub
        Friend Function GetState(state As ControlState) As Style
            Select Case state
                Case ControlState.Hot : Return Hot
                Case ControlState.Pressed : Return Pressed
                Case ControlState.Disabled : Return Disabled
                Case ControlState.Focused : Return Focused
                Case ControlState.Checked : Return Checked
                Case ControlState.CheckedHot : Return CheckedHot
                Case ControlState.CheckedPressed : Return CheckedPressed
                Case ControlState.CheckedDisabled : Return CheckedDisabled
                Case ControlState.CheckedFocused : Return CheckedFocused
                Case Else : Return [Default]
            End Select
        End Function
        Private Sub SetState(state As ControlState, s As Style)
            Select Case state
                Case ControlState.Hot : Hot = s
                Case ControlState.Pressed : Pressed = s
                Case ControlState.Disabled : Disabled = s
                Case ControlState.Focused : Focused = s
                Case ControlState.Checked : Checked = s
                Case ControlState.CheckedHot : CheckedHot = s
                Case ControlState.CheckedPressed : CheckedPressed = s
                Case ControlState.CheckedDisabled : CheckedDisabled = s
                Case ControlState.CheckedFocused : CheckedFocused = s
                Case Else : [Default] = s
            End Select
        End Sub
        Private Sub ForAll(action As Action(Of Style))
            For i = 0 To 9
                action(GetState(CType(i, ControlState)))
            Next
        End Sub
        Public WriteOnly Property Texture As String
            Set(value As String)
                ForAll(Sub(s) s.Texture = value)
            End Set
        End Property
        Public WriteOnly Property TextureUV As UVCoords
            Set(value As UVCoords)
                ForAll(Sub(s) s.TextureUV = value)
            End Set
        End Property
        Public WriteOnly Property Tint As Integer
            Set(value As Integer)
                ForAll(Sub(s) s.Tint = value)
            End Set
        End Property
        Public WriteOnly Property TextColor As Integer
            Set(value As Integer)
                ForAll(Sub(s) s.TextColor = value)
            End Set
        End Property
        Public WriteOnly Property BackColor As Integer
            Set(value As Integer)
                ForAll(Sub(s) s.BackColor = value)
            End Set
        End Property
        Public WriteOnly Property Font As String
            Set(value As String)
                ForAll(Sub(s) s.Font = value)
            End Set
        End Property
        Public WriteOnly Property TextAlign As ContentAlignment
            Set(value As ContentAlignment)
                ForAll(Sub(s) s.TextAlign = value)
            End Set
        End Property
        Public WriteOnly Property TextPadding As Margin
            Set(value As Margin)
                ForAll(Sub(s) s.TextPadding = value)
            End Set
        End Property
        Public WriteOnly Property Grid As Margin
            Set(value As Margin)
                ForAll(Sub(s) s.Grid = value)
            End Set
        End Property
        Public WriteOnly Property GridEnabled As Boolean
            Set(value As Boolean)
                ForAll(Sub(s) s.GridEnabled = value)
            End Set
        End Property
    End Class
End Namespace
