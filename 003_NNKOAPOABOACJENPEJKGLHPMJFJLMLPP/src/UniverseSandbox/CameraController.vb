' Drives camera tilt entirely through one Transition object whose value runs between a minimum and
' a maximum, set to 0 and 1 by default. The constructor prepares the shared function table, sets a
' duration of 2 and starts at full tilt. The smooth methods only set a destination with MoveTo,
' and the direct methods change the value at once with JumpTo. Every property reads the same
' instance, so each one reflects whatever the last call left.
Namespace UniverseSandbox
Public Class CameraController

    Dim _CameraController As Transition

    Public Sub New()

#Region " Initialization "

        FunctionSetup.Instance.CreateFunctions()
        _CameraController = New Transition()

        _CameraController.Duration = 2
        _CameraController.JumpTo(1)
        ' SetRange takes the maximum first, as SetTiltRange shows, so this gives a range of 0 to 1
        ' that matches the starting value.
        _CameraController.SetRange(1, 0)

#End Region

    End Sub

    Public Property CameraLocked() As Boolean
        Get
            Return _CameraController.Enabled
        End Get
        Set(ByVal value As Boolean)
            _CameraController.Enabled = value
        End Set
    End Property

    Public Sub SetTiltRange(ByVal minimum As Single, ByVal maximum As Single)

        ' The arguments are swapped because SetRange expects the maximum before the minimum.
        _CameraController.SetRange(maximum, minimum)

    End Sub

    Public Property TiltDuration() As Single
        Get
            Return CSng(_CameraController.Duration)
        End Get
        Set(ByVal value As Single)
            _CameraController.Duration = value
        End Set
    End Property

    Public ReadOnly Property TiltFinished() As Boolean
        Get
            Return _CameraController.Finished
        End Get
    End Property

    Public ReadOnly Property HasTilt() As Boolean
        Get
            If (_CameraController.Value > 0) Then Return True

            Return False
        End Get
    End Property

    Public ReadOnly Property TiltAmount() As Single
        Get
            Return CSng(_CameraController.Value)
        End Get
    End Property

    Public ReadOnly Property IsTiltingOut() As Boolean
        Get
            If (_CameraController.Active And _CameraController.Decreasing) Then Return True

            Return False
        End Get
    End Property

    Public ReadOnly Property IsTiltingIn() As Boolean
        Get
            If (_CameraController.Active And _CameraController.Increasing) Then Return True

            Return False
        End Get
    End Property

    Public Sub TiltTo(ByVal value As Single)

        _CameraController.MoveTo(value)
        ' A value of exactly zero is nudged to a tiny positive amount so that HasTilt, which tests
        ' for a value above zero, reports true as soon as the move begins.
        If _CameraController.Value = 0 Then
            _CameraController.SetValue(0.000000000001)
        End If

    End Sub

    Public Sub SetTiltEasing(ByVal mode As Transition.Easing)

        _CameraController.SetEasing(mode)

    End Sub

    Public ReadOnly Property TiltTarget() As Single
        Get
            Return CSng(_CameraController.Target)
        End Get
    End Property

    Public ReadOnly Property IsTilted() As Boolean
        Get
            Return _CameraController.Active
        End Get
    End Property

    Public Sub ToggleTilt()

        ' Only exact targets of 1 or 0 are toggled, so a target left elsewhere, such as 0.5 by
        ' TiltTo, makes this call do nothing.
        If _CameraController.Target = 1 Then
            _CameraController.MoveTo(0)
        ElseIf _CameraController.Target = 0 Then
            _CameraController.MoveTo(1)
        End If

    End Sub

    Public Sub TiltOutDirect()

        _CameraController.JumpTo(0)

    End Sub

    Public Sub SetTilt()

        _CameraController.JumpTo(_CameraController.Target)

    End Sub

    Public Sub TiltInDirect()

        _CameraController.JumpTo(_CameraController.Maximum)

    End Sub

    Public Sub RestartTiltIn()

        ' This sets the target just below the maximum, for example 0.99 when the maximum is 1, so
        ' that SmoothTiltIn does not skip its move because the target already equals the maximum.
        TiltTo(CSng(_CameraController.Maximum - 0.01))
        SmoothTiltIn()

    End Sub

    Public Sub SmoothTiltIn()

        If _CameraController.Target <> _CameraController.Maximum Then
            _CameraController.MoveTo(_CameraController.Maximum)
            If _CameraController.Value = 0 Then
                _CameraController.SetValue(0.000000000001)
            End If
        End If

    End Sub

    Public Sub SmoothTiltOut()

        If _CameraController.Target <> _CameraController.Min Then
            _CameraController.MoveTo(_CameraController.Min)
        End If

    End Sub

    Public ReadOnly Property IsHeadingIn() As Boolean
        Get
            ' This compares against the fixed value 1 rather than Maximum, so under a different
            ' range it is true at rest only if the value happens to be 1.
            If (_CameraController.Value = 1 Or _CameraController.Increasing) Then Return True

            Return False
        End Get
    End Property

    Public ReadOnly Property IsHeadingOut() As Boolean
        Get
            ' Likewise, this checks the fixed value 0 rather than Min.
            If (_CameraController.Value = 0 Or _CameraController.Decreasing) Then Return True

            Return False
        End Get
    End Property

    Public Sub SetTiltDirect(ByVal Value As Double)

        _CameraController.JumpTo(Value)

    End Sub

    Public Sub SmoothTiltCam()

        ' The MoveTo-based methods above only set a destination, and this is the class's only call
        ' to Transition.Update.
        _CameraController.Update()

    End Sub

End Class
End Namespace
