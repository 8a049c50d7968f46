' Draws a button image taken either from a region of a custom atlas image or from its style's
' texture, tinted, and fades it in once the texture becomes available. Either Setup overload picks
' the source and resets the load state. DrawStyle then asks for the texture on each draw, showing
' a centred loading icon until it gets a positive id, and uses the shared iconFade to cross-fade
' from the icon to the image. The mouse-down and mouse-press handlers together raise OnClick only
' when a press that began on this button ends inside it.
Imports MTV3D65

Namespace UniverseSandbox
Public Class TextureButton
    Inherits Squid.Button
    ''' <summary>
    ''' Base RGB of the image. DrawStyle multiplies it by the style tint's brightness, and the alpha
    ''' comes from the fade instead.
    ''' </summary>
    Dim tintColor As TV_COLOR
    Dim useCustomTexture As Boolean
    Dim textureId As Integer
    Dim customTexturePath As String
    Dim customUV As Squid.UVCoords
    ''' <summary>
    ''' Setup sets this so that a load on the first draw attempt fades in. Any failed attempt clears
    ''' it, so a texture that arrives on a later draw appears at full opacity straight away through
    ''' Complete.
    ''' </summary>
    Dim restartFade As Boolean
    Dim textureLoaded As Boolean
    Dim iconFade As FadeAnimation
    Public Sub New()
        MyBase.New()
        ProtectionLoader.Current.Start()
        iconFade = New FadeAnimation()
    End Sub
    Public Sub SetColor(ByVal color As GuiColor)
        tintColor = color.ToTVColor()
    End Sub
    Public Sub SetChecked(ByVal value As Boolean)
        If Me.Checked <> value Then
            Me.Checked = value
        End If
    End Sub
    Private Sub DrawLoadingIcon(ByVal FADE_AMOUNT As Single)
        If Protection.Runtime.Check(2388) Then
            Dim id As Integer
            Dim bounds As Squid.Rectangle
            ' Buttons wider than 30 get a 30x30 icon centred in their bounds; for example,
            ' Location.x 100 and Size.x 50 place it at x 110. Narrower buttons stretch the icon
            ' over their whole bounds.
            If Size.x > 30 Then
                bounds = New Squid.Rectangle(CInt(Location.x + (Size.x - 30) / 2), CInt(Location.y + (Size.y - 30) / 2), 30, 30)
            Else
                bounds = New Squid.Rectangle(Location.x, Location.y, Size.x, Size.y)
            End If

            id = Globals.TextureHelper.GetTex(Globals.Theme.LoadingIconTexture)
            ' The icon's alpha is FADE_AMOUNT times (1 - fade), so it fades out as the image fades
            ' in; a fade of 0.25 with FADE_AMOUNT 1 gives 0.75.
            Squid.GUI.Renderer.DrawTexture(id, bounds.x1, bounds.y1, bounds.x2, bounds.y2, Globals.Theme.LoadingIcon.Animation.CurrentUV(), ColorTools.WithAlpha(Globals.Theme.LoadingIconColor, FADE_AMOUNT * (1.0F - iconFade.Value())))
        End If
    End Sub
    Protected Overrides Sub DrawStyle(ByVal style As Squid.Style, ByVal ALPHA_AMOUNT As Single)
        If Protection.Runtime.Check(2392) = True Then
            Exit Sub
        End If
        Dim bounds As Squid.Rectangle
        bounds = New Squid.Rectangle(Location.x, Location.y, Size.x, Size.y)
        ' The lookup repeats on every draw until it returns a positive id, and only then is
        ' textureLoaded set.
        If textureLoaded = False Then

            If useCustomTexture = True Then
                textureId = Globals.TextureHelper.GetTex(customTexturePath)
            Else
                textureId = Squid.GUI.Renderer.GetTexture(style.Texture)
            End If

            If textureId > 0 Then
                If restartFade = True Then
                    iconFade.StartFadeIn()
                Else
                    iconFade.Complete()
                End If

                textureLoaded = True
                restartFade = False
            Else
                restartFade = False
                DrawLoadingIcon(ALPHA_AMOUNT)
                Exit Sub
            End If
        End If

        If iconFade.IsRunning() = True Then
            iconFade.Update()
        End If

        ' While the fade is below 1, the icon is drawn under the image so the two overlap during
        ' the cross-fade.
        If iconFade.Value() <> 1 Then
            DrawLoadingIcon(ALPHA_AMOUNT)
        End If

        If useCustomTexture = True Then

            Dim tint As GuiColor
            tint = New GuiColor(style.Tint)

            ' Each RGB channel is scaled by the style tint's brightness. Alpha is ALPHA_AMOUNT
            ' times the fade, so the image is invisible at fade 0.
            Squid.GUI.Renderer.DrawTexture(textureId, bounds.x1, bounds.y1, bounds.x2, bounds.y2, customUV, _
                    Globals.TextureHelper.RGBA(tintColor.r * tint.Brightness, tintColor.g * tint.Brightness, tintColor.b * tint.Brightness, ALPHA_AMOUNT * iconFade.Value()))

        Else

            Dim tint As GuiColor
            tint = New GuiColor(style.Tint)
            Squid.GUI.Renderer.DrawTexture(textureId, bounds.x1, bounds.y1, bounds.x2, bounds.y2, style.TextureUV, Globals.TextureHelper.RGBA(tintColor.r * tint.Brightness, tintColor.g * tint.Brightness, tintColor.b * tint.Brightness, ALPHA_AMOUNT * iconFade.Value()))
        End If
    End Sub
    Public Sub Setup(ByVal texturePath As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, Optional ByVal atlasSize As Integer = 256)
        If Protection.Runtime.Check(2396) Then
            iconFade.Reset()
            iconFade.SetDuration(2.0F)
            useCustomTexture = True
            customTexturePath = texturePath
            textureLoaded = False
            restartFade = True
            ' Only atlas sizes 256 and 64 are mapped. Any other size logs an error and leaves
            ' customUV as it was before.
            If atlasSize = 256 Then
                customUV = SquidHelpers.UVFrom256(x, y, x + width, y + height)
            ElseIf atlasSize = 64 Then
                customUV = SquidHelpers.UVFrom64(x, y, x + width, y + height)
            Else
                Globals.ErrorLog.Report(Protection.Runtime.GetString(137060), Nothing)
            End If
            Me.Style = Globals.Gui.Styles.IconButton
            Me.NoEvents = False
            Me.FadeSpeed = Globals.Theme.FadeSpeed
            Dim color As GuiColor = New GuiColor(Globals.Theme.DefaultTint)
            tintColor = color.ToTVColor()
        End If
    End Sub
    Public Sub Setup(ByVal layout As SquidHelpers.LayoutElement)
        If Protection.Runtime.Check(2400) Then
            iconFade.Reset()
            iconFade.SetDuration(2.0F)
            textureLoaded = False
            restartFade = True
            useCustomTexture = False
            ' This overload turns off the custom texture, so DrawStyle uses the style's texture
            ' and UV coordinates.
            Me.Size = SquidHelpers.MakePoint(layout.Size.x, layout.Size.y)
            Me.Style = Globals.Gui.Styles.ForElement(Globals.Gui.Styles.IconButton, layout)
            Me.NoEvents = False
            Me.FadeSpeed = Globals.Theme.FadeSpeed
            Dim color As GuiColor = New GuiColor(Globals.Theme.DefaultTint)
            tintColor = color.ToTVColor()
        End If
    End Sub
    Public Event OnClick(ByVal sender As Squid.Control)

    ''' <summary>
    ''' Records that the press started on this button; HandleMousePress checks it.
    ''' </summary>
    Private Sub HandleMouseDown(ByVal sender As Squid.Control) Handles MyBase.OnMouseDown
        pressedHere = True
    End Sub

    Private Sub HandleMousePress(ByVal sender As Squid.Control) Handles MyBase.OnMousePress

        If pressedHere = True Then
            ' The hit test uses the position on release, so dragging off the button before
            ' releasing cancels the click. The flag is cleared either way.
            If Me.Hit(Squid.GUI.MousePosition.x, Squid.GUI.MousePosition.y) = True Then
                RaiseEvent OnClick(Me)
                Globals.Gui.Sounds.PlayClick()
            End If
            pressedHere = False
        End If
    End Sub

    Dim pressedHere As Boolean
End Class
End Namespace
