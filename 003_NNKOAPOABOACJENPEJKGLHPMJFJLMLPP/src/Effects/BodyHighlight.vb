' Draws a halo billboard at a simulation body's position and drives its opacity from a fade
' controller. Initialize must run first, because the other methods use the billboard, fader and
' body it sets. FadeIn and Show build the billboard on demand before starting a fade. Update,
' called repeatedly, advances the fader, applies its value as opacity, and destroys the billboard
' once a fade-out reaches zero.
Namespace Effects
Public Class BodyHighlight
#Region "Fields"
    Public Billboard As HaloBillboard
    Public Fader As FadeController

    Private Body As Simulation.Body

    Private RemoveWhenFaded As Boolean
#End Region

#Region "Methods"

    Public Sub New()
        StartupCheck.Current.Run()
    End Sub
    ''' <summary>
    ''' Builds a fresh billboard and a two-second ease-in-out fader for the given body.
    ''' </summary>
    Public Sub Initialize(ByVal a As Simulation.Body)
        Billboard = New HaloBillboard

        Fader = New FadeController()
        Fader.SetDuration(2.0F)
        Fader.SetCurve(FadeEasing.Curve.EaseInOut)

        Body = a
    End Sub

    Public Sub Create()
        If GameSettings.Instance.GetFlag(1276) Then
            Return
        End If
        Billboard.Create(Textures.Halo(0))
        Billboard.SetPosition(Body.GetPosition())
        Billboard.SetSize(2000000.0F)

        Billboard.SetVisible(True)

        Billboard.Material.SetEmissive(New MTV3D65.TV_4DVECTOR(1.2F, 1.2F, 1.2F, 1.0F))
        Billboard.Material.SetDiffuse(New MTV3D65.TV_4DVECTOR(1.0F, 1.0F, 1.0F, 1.0F))
        ' Resetting before UpdateOpacity starts the new billboard from the reset fader value
        ' rather than from a leftover fade.
        Fader.Reset()

        UpdateOpacity()
        ' Cleared so that a rebuilt halo is not destroyed by an earlier FadeOut.
        RemoveWhenFaded = False
    End Sub
    Public Sub FadeIn()
        If Not Billboard.IsCreated() Then
            Create()
        End If
        Fader.FadeIn()
    End Sub

    Public Sub UpdateOpacity()
        If Not Billboard Is Nothing AndAlso _
           Not Billboard.Material Is Nothing Then
            Billboard.Material.SetOpacity(Fader.GetValue())

        End If
    End Sub

    Public Sub FadeOut()
        Fader.FadeOut()
        ' Update checks this flag and destroys the billboard once the faded value reaches 0.
        RemoveWhenFaded = True
    End Sub
    Public Sub Show()
        If Not Billboard.IsCreated() Then
            Create()
        End If
        Fader.Show()
    End Sub
    Public Sub Update()
        If Not Billboard Is Nothing AndAlso _
          Not Billboard.Material Is Nothing Then
            Fader.Update()
            Billboard.Material.SetOpacity(Fader.GetValue())

            If RemoveWhenFaded AndAlso Fader.GetValue() = 0 Then
                Destroy()

            End If
        End If
    End Sub

    Public Sub Destroy()
        If Billboard IsNot Nothing Then
            Billboard.Destroy()

        End If
        Fader.Reset()
    End Sub

#End Region

#Region "Properties"

#End Region

End Class
End Namespace
