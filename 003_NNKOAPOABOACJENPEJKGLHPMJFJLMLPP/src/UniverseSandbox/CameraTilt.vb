' Runs a time-driven tilt by hand: Tilt accumulates time between 0 and MaxTilt, and TiltSpeed is
' that fraction passed through Game.Cubic. The smooth methods only set a direction and raise
' TiltCalculating, and SmoothTiltCam then steps on each call until TiltSpeed reaches 0 or 1. The
' direct methods set the end state at once.
Namespace UniverseSandbox
Public Class CameraTilt
    Public MaxTilt As Single
    Public Tilt As Single
    Public TiltSpeed As Single
    ''' <summary>
    ''' True while tilting out, when Tilt shrinks, and False while tilting in.
    ''' </summary>
    Private TiltDir As Boolean
    'this checks when tilt is happening
    Public TiltCalculating As Boolean
    ''' <summary>
    ''' This is set by every start of motion and by TiltInDirect, and it is cleared only when
    ''' tilting out finishes or when TiltOutDirect runs.
    ''' </summary>
    Public TiltCalculated As Boolean
    Private CurDir As Single

#Region " Functions "

    Public ReadOnly Property IsTiltingIn() As Boolean
        Get
            If TiltCalculating = True And TiltDir = False Then Return True
            Return False
        End Get
    End Property

    Public Sub TiltTo(ByVal value As Single)
    End Sub

    Public ReadOnly Property IsTilted() As Boolean
        Get
            If TiltSpeed > 0 Then Return True
            Return False
        End Get
    End Property

    Public Sub ToggleTilt()
        ' The flip alone decides the new direction, even if the previous move has not finished.
        TiltDir = Not TiltDir
        If TiltDir = True Then
            SmoothTiltOut()
        Else
            SmoothTiltIn()
        End If
    End Sub

    Public Sub TiltOutDirect()
        TiltCalculated = False
        Tilt = 0
        TiltDir = True
        TiltCalculating = False
        TiltSpeed = 0
    End Sub

    Public Sub TiltInDirect()
        TiltCalculated = True
        Tilt = MaxTilt
        TiltDir = False
        TiltCalculating = False
        TiltSpeed = 1
    End Sub

    Public Sub SmoothTiltIn()
        TiltDir = False
        TiltCalculating = True
        TiltCalculated = True
    End Sub

    Public Sub SmoothTiltOut()
        TiltDir = True
        TiltCalculating = True
        TiltCalculated = True
    End Sub

    Public Sub SmoothTiltCam()

        ' When the function flag at this index is set, all stepping is suspended and Tilt and
        ' TiltSpeed stay where they are.
        If (FunctionMatrix.Instance.GetFunction(2684) = True) Then Exit Sub
        If (TiltCalculating = True) Then
            'first check to see if value is above max
            If (Tilt > MaxTilt) Then Tilt = MaxTilt
            If (Tilt < 0) Then Tilt = 0
            'do math 
            If TiltDir = True Then
                Tilt -= Game.Time.DeltaTime
                ' With MaxTilt 2 and Tilt 1.5, Game.Cubic receives 0.75; each direction uses
                ' different control values.
                TiltSpeed = CSng(Game.Cubic(Tilt / MaxTilt, 0, 0, 0, 1))
            Else
                Tilt += Game.Time.DeltaTime
                TiltSpeed = CSng(Game.Cubic(Tilt / MaxTilt, 0, 1, 1, 1))
            End If
            ' Only the lower end also clears TiltCalculated.
            If TiltSpeed <= 0 Then
                TiltSpeed = 0
                TiltCalculating = False
                TiltCalculated = False
            End If
            If TiltSpeed >= 1 Then
                TiltSpeed = 1
                TiltCalculating = False
            End If
        End If
    End Sub

    Public Sub SmoothTiltCam_old()

        ' It runs only when its flag is set and advances by Game.Time.Elapsed rather than
        ' DeltaTime.
        If FunctionMatrix.Instance.GetFunction(2688) AndAlso TiltCalculating Then
            'first check to see if value is above max
            If (Tilt > MaxTilt) Then Tilt = MaxTilt
            If (Tilt < 0) Then Tilt = 0
            'do math 
            If TiltDir = True Then
                Tilt -= Game.Time.Elapsed
                TiltSpeed = CSng(Game.Cubic(Tilt / MaxTilt, 0, 0, 0, 1))
            Else
                Tilt += Game.Time.Elapsed
                TiltSpeed = CSng(Game.Cubic(Tilt / MaxTilt, 0, 1, 1, 1))
            End If
            If TiltSpeed <= 0 Then
                TiltSpeed = 0
                TiltCalculating = False
                TiltCalculated = False
            End If
            If TiltSpeed >= 1 Then
                TiltSpeed = 1
                TiltCalculating = False
            End If
        End If
    End Sub

    Public Sub New()

        FunctionSetup.Instance.CreateFunctions()

        'ini basic values for speed.
        MaxTilt = 2
        Tilt = 0
        TiltSpeed = 1
        TiltDir = True
        TiltCalculating = False
        TiltCalculated = True

    End Sub

#End Region

End Class
End Namespace
