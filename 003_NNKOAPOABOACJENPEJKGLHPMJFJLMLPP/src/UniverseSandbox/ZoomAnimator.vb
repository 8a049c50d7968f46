' Moves the camera in or out by one step per wheel movement, clamps its distance to
' 0..MaxDistance, then updates it; Camera must be set before Update is called.
Namespace UniverseSandbox
Public Class ZoomAnimator
    Public ZoomRange As Integer
    Public MaxDistance As Integer
    Public ZoomSpeed As Single
    Public Camera As CameraController
    Public Sub New()
        AppStartup.Current.EnsureStarted()
    End Sub
    Private Function ComputeStep(ByVal a As Single, ByVal b As Single, ByVal c As Single) As Single
        Return a / (1 - b / c)
    End Function
    Public Sub Update()
        Const floatAmounts As Single = 160
        If AppRuntime.Current.Check(2692) Then
            Exit Sub
        End If

        If Globals.Ui.TextInput.HasFocus() Then
            Exit Sub
        End If

        ' The step is 160 / (1 - MaxDistance / ZoomRange) in Single, so ZoomRange 1000 and
        ' MaxDistance 500 give 320 before MapRange rescales it; equal values give an infinite
        ' step.
        Dim percentIntoTransit As Single = ComputeStep(floatAmounts, MaxDistance, ZoomRange)
        percentIntoTransit = CSng(Globals.MapRange(percentIntoTransit, 0, ZoomRange, 0, MaxDistance))

        If Globals.Input.Mouse.Wheel.z > 0 Then
            Camera.SetDistance(Camera.GetDistance() - percentIntoTransit)
        ElseIf Globals.Input.Mouse.Wheel.z < 0 Then
            Camera.SetDistance(Camera.GetDistance() + percentIntoTransit)
        End If


        ' Clamping after the move keeps the distance in range even when the step overshoots.
        If Camera.GetDistance() > MaxDistance Then
            Camera.SetDistance(MaxDistance)
        End If

        If Camera.GetDistance() < 0 Then
            Camera.SetDistance(0)
        End If

        Camera.Update()
    End Sub

End Class
End Namespace
