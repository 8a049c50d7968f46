' Fades a logo frame in and out on each update. The frame fader sets the frame's visibility and
' opacity. The first time that fader reaches exactly 1, the logo fader is set up with a delay and
' starts fading the two logo images in. The button starts the frame fading out.
Imports Squid

Namespace UserInterface
Public Class LogoFrame
    Inherits Frame

    Public WithEvents cmdNormal As GuiButton
    Public WithEvents imgLogomain, imgLogoa, imgLogob As GuiImage
    Public FrameFader As Fader
    Public LogoFader As Fader

    Public Sub Initialize()

    End Sub

    Public Sub UpdateFrame()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3676) Then
            With FrameFader
                .Update()
                Visible = .IsVisible
                Opacity = .Value
            End With
            ' Static keeps this flag across calls, so the logo fade is set up only once per
            ' instance.
            Static bStartup As Boolean = False
            If (bStartup = False) And (FrameFader.Value = 1.0!) Then
                With LogoFader
                    .SetDelay(7.0!)
                    .SetSpeed(0.25!)
                    .SetMode(FadeTypes.FadeMode.FadeIn)
                End With
                bStartup = True
            End If
            With LogoFader
                .Update()
                imgLogoa.Opacity = .Value
                imgLogob.Opacity = .Value
            End With
        End If
    End Sub

    Private Sub cmdNormal_Click(ByVal Sender As Squid.Control) Handles cmdNormal.OnMouseClick
        ' UpdateFrame applies this fade on later calls.
        FrameFader.FadeOut()
    End Sub

End Class
End Namespace
