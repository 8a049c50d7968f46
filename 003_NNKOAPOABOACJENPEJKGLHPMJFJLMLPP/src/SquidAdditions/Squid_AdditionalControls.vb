' Extends Squid controls with three small widgets that take their size and style from GuiLayout
' slots and the global skin. ToggleButton keeps its state in the base button's Checked flag and
' raises Toggled only through IsToggled. Its mouse handlers work together so that an optional
' press can switch it on before the click arrives. PassiveFrame and RotatedIconFrame pass any
' focus they receive to their parent, and the icon frame looks up its texture when drawn and
' paints it rotated about its centre.
Namespace SquidAdditions
Public Class ToggleButton
    Inherits Squid.Button
    Private reservedFlag As Boolean
    ''' <summary>
    ''' Set by EnablePressToggle, this lets a mouse press switch the button on at once instead of
    ''' waiting for the click.
    ''' </summary>
    Private pressToggle As Boolean
    Public Event Toggled As ToggledEventHandler
    ''' <summary>
    ''' Starts true so the first press counts, is cleared once a press is handled and is set again
    ''' on mouse up, so only the first press of each hold acts.
    ''' </summary>
    Private releasedSincePress As Boolean
    ''' <summary>
    ''' Records that the current press turned the button from off to on, so OnClicked swallows the
    ''' matching click instead of turning it off again.
    ''' </summary>
    Private pressTurnedOn As Boolean
    Public Sub New()
        MyBase.New
        releasedSincePress = True
    End Sub
    Public Sub Check()
        IsToggled = True
    End Sub
    Public Sub Uncheck()
        IsToggled = False
    End Sub
    ''' <summary>
    ''' Writes the base Checked flag directly, bypassing IsToggled, so Toggled is not raised.
    ''' </summary>
    Public Sub SetCheckedSilently(ByVal a As Boolean)
        If MyBase.Checked <> a Then MyBase.Checked = a
    End Sub
    Public Property IsToggled As Boolean
        Get
            Return MyBase.Checked
        End Get
        Set(value As Boolean)
            ' Toggled fires only on a real change; assigning the current value does nothing.
            If MyBase.Checked <> value Then
                MyBase.Checked = value
                RaiseEvent Toggled(Me)
            End If
        End Set
    End Property
    Public Sub EnablePressToggle()
        pressToggle = True
    End Sub
    Public Sub Setup(ByVal a As String)
        Me.Size = GuiLayout.MakePoint(20, 20)
        Me.Style = a
        Me.FadeSpeed = GuiGlobals.Settings.FadeSpeed
    End Sub
    Public Sub SetupSlot(ByVal a As GuiLayout.Slot)
        Me.Size = GuiLayout.MakePoint(a.Dimensions.x, a.Dimensions.y)
        Me.FadeSpeed = GuiGlobals.Settings.FadeSpeed
        Me.Style = GuiGlobals.Skin.Styles.ForSlot(GuiGlobals.Skin.Styles.ButtonStyle, a)
    End Sub
    ''' <summary>
    ''' The optional flag picks the alternate skin style; the style uses both slots, while the size
    ''' comes from the first slot only.
    ''' </summary>
    Public Sub Setup(ByVal a As GuiLayout.Slot, ByVal b As GuiLayout.Slot, Optional ByVal e As Boolean = False)
        Me.Size = GuiLayout.MakePoint(a.Dimensions.x, a.Dimensions.y)
        Me.FadeSpeed = GuiGlobals.Settings.FadeSpeed
        If e Then
            Me.Style = GuiGlobals.Skin.Styles.ForSlots(GuiGlobals.Skin.Styles.AlternateStyle, a, b)
        Else
            Me.Style = GuiGlobals.Skin.Styles.ForSlots(GuiGlobals.Skin.Styles.ButtonStyle, a, b)
        End If
    End Sub
    Public Sub Setup(ByVal a As GuiLayout.Slot, Optional ByVal b As Boolean = False)
        Me.Size = GuiLayout.MakePoint(a.Dimensions.x, a.Dimensions.y)
        Me.FadeSpeed = GuiGlobals.Settings.FadeSpeed
        If b Then
            Me.Style = GuiGlobals.Skin.Styles.ForSlot(GuiGlobals.Skin.Styles.AlternateStyle, a)
        Else
            Me.Style = GuiGlobals.Skin.Styles.ForSlot(GuiGlobals.Skin.Styles.ButtonStyle, a)
        End If
    End Sub
    Private Sub OnReleased(ByVal sender As Squid.Control) Handles MyBase.OnMouseUp
        releasedSincePress = True
    End Sub
    Private Sub OnPressed(ByVal sender As Squid.Control) Handles MyBase.OnMousePress
        ' A fresh press clears any leftover pressTurnedOn, while a repeat press during the same
        ' hold leaves it as it is.
        If releasedSincePress Then pressTurnedOn = False
        If pressToggle Then
            ' When the skin reports the control's area as covered, press toggling is skipped and
            ' the click toggles as usual.
            If Not GuiGlobals.Skin.IsCovered(sender.Location, sender.Size) Then
                If releasedSincePress Then
                    ' Example: an unchecked button becomes checked here with pressTurnedOn True,
                    ' and the next click is swallowed; a checked button stays checked with
                    ' pressTurnedOn False, so the click then unchecks it.
                    pressTurnedOn = Not MyBase.Checked
                    IsToggled = True
                    releasedSincePress = False
                End If
            End If
        End If
    End Sub
    Private Sub OnClicked(ByVal sender As Squid.Control) Handles MyBase.OnMouseClick
        If pressTurnedOn Then
            pressTurnedOn = False
            Return
        End If
        IsToggled = Not MyBase.Checked
    End Sub
    Public Delegate Sub ToggledEventHandler(ByVal sender As Squid.Control)
End Class
Public Class PassiveFrame
    Inherits Squid.Frame
    Public Sub Setup(ByVal a As GuiLayout.Slot)
        Me.Size = GuiLayout.MakePoint(a.Dimensions.x, a.Dimensions.y)
        Me.AllowFocus = False
        Me.NoEvents = True
        Me.Style = GuiGlobals.Skin.Styles.ForSlot(GuiGlobals.Skin.Styles.ButtonStyle, a)
        Me.FadeSpeed = 0.0!
    End Sub
    Public Sub SetupPlain(ByVal a As GuiLayout.Slot)
        Me.Size = GuiLayout.MakePoint(a.Dimensions.x, a.Dimensions.y)
        Me.AllowFocus = False
        Me.NoEvents = True
        ' Differs from Setup only in passing an empty base style name with the slot.
        Me.Style = GuiGlobals.Skin.Styles.ForSlot("", a)
        Me.FadeSpeed = 0.0!
    End Sub
    Private Sub PassFocusToParent(ByVal a As Squid.Control) Handles MyBase.OnGotFocus
        Me.Parent.Focus()
    End Sub
End Class
Public Class RotatedIconFrame
    Inherits Squid.Frame
    Public Rotation As Single
    Private uv As Squid.UVCoords
    Public TextureId As Integer
    Public TextureName As String
    Public Sub New()
        MyBase.New
        ' -99 marks the texture as not yet looked up; DrawStyle resolves it from TextureName on
        ' the first draw.
        Me.TextureId = -99
        Me.TextureName = ""
    End Sub
    Public Sub Setup(ByVal a As GuiLayout.Slot)
        Me.uv = a.GetUV()
        Me.Size = a.Dimensions
        Me.Style = GuiGlobals.Skin.Styles.IconStyle
        Me.TextureName = a.TextureName
    End Sub
    Protected Overrides Sub DrawStyle(ByVal a As Squid.Style, ByVal b As Single)
        ' When this feature check is on, nothing is drawn, not even the base style.
        If Features.Current.IsOn(2404) Then
            Return
        End If
        ' The base style is drawn first, so the icon paints over it.
        MyBase.DrawStyle(a, b)
        If Me.TextureId = -99 Then
            Me.TextureId = GuiGlobals.Textures.GetTex(Me.TextureName)
            ' A result of 0 counts as not found and is reset to -99, so the lookup is tried again
            ' on every later draw until it succeeds.
            If Me.TextureId = 0 Then Me.TextureId = -99
        End If
        If Me.TextureId <> -99 Then
            ' The icon is a square whose side is the frame width; the height is used only for the
            ' centre.
            Dim side As Integer = Me.Size.x
            Dim color As Integer = ColorHelper.ApplyOpacity(GuiGlobals.Settings.BaseAlpha, Me.Opacity)
            ' Example: a frame at (10, 20) sized 32 by 32 rotates about centre (26, 36).
            Dim centerX As Double = Me.Location.x + Me.Size.x / 2
            Dim centerY As Double = Me.Location.y + Me.Size.y / 2
            GuiGlobals.Screen2D.Draw_TextureRotated(Me.TextureId, CInt(centerX), CInt(centerY), side, side, Me.Rotation, color, color, color, color, Me.uv.U1, Me.uv.V1, Me.uv.U2, Me.uv.V2)
        End If
    End Sub
    Private Sub PassFocusToParent(ByVal a As Squid.Control) Handles MyBase.OnGotFocus
        Me.Parent.Focus()
    End Sub
End Class
End Namespace
