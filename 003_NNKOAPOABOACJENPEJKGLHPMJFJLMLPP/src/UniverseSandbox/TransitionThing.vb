' Animates a Double value from a start toward a clamped target over a length of time. All of its
' state sits in one TransitionState structure. Setting Value or calling an Animate method records
' the start, resets the elapsed time and sets Duration to Speed. Update must then be called
' repeatedly to add elapsed time and ease CurrentValue toward Target. Duration greater than zero
' is the only signal that an animation is running, and the Current setter stops an animation by
' zeroing it.
Namespace UniverseSandbox
<System.ComponentModel.DefaultProperty("Value")>
Partial Public Class TransitionThing
    ''' <summary>
    ''' The structure holds the whole animation state, so CopyFrom can copy it in one assignment;
    ''' speed, LimitViaForce and HasChanged are not part of it.
    ''' </summary>
    Public Structure TransitionState
        Dim Target As Double
        Dim Start As Double
        Dim CurrentValue As Double
        Dim MaxValue As Double
        Dim MinValue As Double
        Dim HasLimits As Boolean
        ''' <summary>
        ''' Total time of the running animation; zero means idle, and Update then leaves
        ''' CurrentValue alone.
        ''' </summary>
        Dim Duration As Double
        ''' <summary>
        ''' Time accumulated by Update since the animation started; it is measured in the same units
        ''' as Duration.
        ''' </summary>
        Dim Elapsed As Double

        Dim Effect As TransitionType
    End Structure

    Private m_Speed As Double
    Private m_HasChanged As Boolean
    ''' <summary>
    ''' Update sets this on every frame it animates and clears it on the first Update that finds no
    ''' animation, so it stays true for one extra Update after an animation ends.
    ''' </summary>
    Public ReadOnly Property HasChanged As Boolean
        Get
            Return m_HasChanged
        End Get
    End Property
    Private m_State As TransitionState
    Public Property TransitionEffect As TransitionType
        Get
            Return m_State.Effect
        End Get
        Set(value As TransitionType)
            m_State.Effect = value
        End Set
    End Property
    Public ReadOnly Property AnimatingUp As Boolean
        Get
            If m_State.CurrentValue < m_State.Target Then
                Return True
            End If
            Return False
        End Get
    End Property
    Public ReadOnly Property AnimatingDown As Boolean
        Get
            If m_State.CurrentValue > m_State.Target Then
                Return True
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Snaps CurrentValue to Target through the Current setter, which also ends any animation.
    ''' </summary>
    Public Sub Reset()
        Current = m_State.Target
    End Sub
    Public ReadOnly Property Animating As Boolean
        Get
            If m_State.Duration > 0 Then
                Return True
            End If
            Return False
        End Get
    End Property
    Public ReadOnly Property CurrentState As TransitionState
        Get
            Return m_State
        End Get
    End Property
    Public Property Speed As Double
        Get
            Return m_Speed
        End Get
        Set(value As Double)
            If value < 0 Then value = 0

            If m_State.Duration > 0 Then
                m_State.Duration = m_State.Duration - m_Speed + value
                If m_State.Duration < 0 Then m_State.Duration = 0
            End If
            m_Speed = value
        End Set
    End Property
    Public Sub CancelLoop()
        Reset()
        m_HasChanged = False
    End Sub
    Public Property Current As Double
        Get
            Return m_State.CurrentValue
        End Get
        Set(value As Double)
            ' HasChanged is raised only on a real change, and limits are not applied here.
            If value <> m_State.CurrentValue Then
                m_HasChanged = True
            End If
            m_State.CurrentValue = value
            m_State.Duration = 0 'kill any animation in progress
            m_State.Target = m_State.CurrentValue
        End Set
    End Property

    Public Property LimitViaForce As Boolean
        Get
            Return m_LimitViaForce
        End Get
        Set(value As Boolean)
            m_LimitViaForce = value
        End Set
    End Property
    Private m_LimitViaForce As Boolean
    Public ReadOnly Property Min As Double
        Get
            Return m_State.MinValue
        End Get
    End Property
    Public ReadOnly Property Max As Double
        Get
            Return m_State.MaxValue
        End Get
    End Property
    ''' <summary>
    ''' Restarts an animation from the current value toward the existing target, which
    ''' NoChangeCurrent clamps into the new range.
    ''' </summary>
    Public Sub SetLimits(ByVal Max As Double, ByVal Min As Double)
        m_State.MaxValue = Max
        m_State.MinValue = Min
        m_State.HasLimits = True
        Value = m_State.Target
    End Sub
    Public Sub SetLimitsAndApply(ByVal Max As Double, ByVal Min As Double)
        m_State.MaxValue = Max
        m_State.MinValue = Min
        m_State.HasLimits = True
        ApplyLimits()
    End Sub
    ''' <summary>
    ''' While animating, only Target is clamped. When idle, AnimateTo starts an animation from the
    ''' current value to its clamped self; for example, current 12 with Max 10 animates from 12 to
    ''' 10 over Speed.
    ''' </summary>
    Public Sub ApplyLimits()
        If m_State.HasLimits = True Then
            If m_State.Duration > 0 Then
                If m_State.Target > m_State.MaxValue Then m_State.Target = m_State.MaxValue
                If m_State.Target < m_State.MinValue Then m_State.Target = m_State.MinValue
            End If

            If m_State.Duration = 0 Then
                'not animating, apply the limit to the current value
                AnimateTo(m_State.CurrentValue)
            End If
        End If

    End Sub
    Public ReadOnly Property StartValue() As Double
        Get
            Return m_State.Start
        End Get
    End Property

    Public Property Value As Double
        Get
            Return m_State.Target
        End Get
        Set(value As Double)
            m_State.Elapsed = 0
            m_State.Duration = m_Speed
            m_State.Start = m_State.CurrentValue
            NoChangeCurrent(value)
        End Set
    End Property
    ''' <summary>
    ''' While animating, the target changes but Start and Elapsed are kept, so the curve continues
    ''' without restarting its clock.
    ''' </summary>
    Public Sub UpdateTarget(ByVal Val As Double)
        If Animating Then
            'already animating so lets just reset the target, not reset the value nor the start
            NoChangeCurrent(Val)
        Else
            Value = Val
        End If
    End Sub
    ''' <summary>
    ''' Whatever MainModule.Swap leaves in CurrentValue becomes the start, and whatever it leaves in
    ''' Val becomes the target.
    ''' </summary>
    Public Sub AnimateFrom(ByVal Val As Double)
        MainModule.Swap(m_State.CurrentValue, Val)
        Value = Val
    End Sub
    Public Sub AnimateTo(ByVal Val As Double)
        Value = Val
    End Sub
    Public Sub SetStart(ByVal Val As Double)
        m_State.Start = Val
    End Sub

    ''' <summary>
    ''' Moves CurrentValue directly, clamped to the limits, without touching Target, Duration or
    ''' Start, so a running animation keeps its course.
    ''' </summary>
    Public Sub NoChangePercent(ByVal Val As Double)
        m_State.CurrentValue = Val
        If m_State.HasLimits = True Then
            If m_State.CurrentValue > m_State.MaxValue Then m_State.CurrentValue = m_State.MaxValue
            If m_State.CurrentValue < m_State.MinValue Then m_State.CurrentValue = m_State.MinValue
        End If
    End Sub

    ''' <summary>
    ''' Changes only Target, clamped when limits are set; CurrentValue, Start and timing are
    ''' untouched.
    ''' </summary>
    Public Sub NoChangeCurrent(ByVal Val As Double)
        m_State.Target = Val
        If m_State.HasLimits = True Then
            If m_State.Target > m_State.MaxValue Then m_State.Target = m_State.MaxValue
            If m_State.Target < m_State.MinValue Then m_State.Target = m_State.MinValue
        End If
    End Sub

    Public Sub OffsetNoDelay(ByVal Amount As Double)
        If Amount <> 0 Then
            ' Duration is set before Animating is tested, so with any Speed above zero the offset
            ' is added to Target. For example, current 3, target 8 and Amount 2 animate from 3 to
            ' 10. With Speed 0, it is added to CurrentValue instead.
            m_State.Duration = m_Speed
            m_State.Elapsed = 0
            m_State.Start = m_State.CurrentValue

            If Animating = False Then
                NoChangeCurrent(m_State.CurrentValue + Amount)
            Else
                NoChangeCurrent(m_State.Target + Amount)
            End If
        End If
    End Sub
    Public Sub CopyFrom(ByVal state As TransitionThing)
        m_State = state.CurrentState
    End Sub
    ''' <summary>
    ''' Returns a fraction of Elapsed over Duration; an idle transition reports 1.
    ''' </summary>
    Public Function Progress() As Single
        If m_State.Duration > 0 Then
            Return CSng(m_State.Elapsed / m_State.Duration)
        Else
            Return 1
        End If
    End Function
    Public Sub Update()
        Dim CurTime As Double
        Dim Percent As Double
        Dim Result As Double
        ' Nothing at all happens on a call unless this guard check passes.
        If AppGlobals.Guard.Check(1476) Then
            If m_State.Duration > 0 Then 'does it have an animation?
                m_HasChanged = True
                ' And evaluates both sides. When the simulation is limited and LimitViaForce is
                ' set, time comes from the simulation step. It comes only while the renderer is
                ' running or single-stepping; otherwise CurTime stays 0 and the animation holds
                ' still.
                If (MainModule.Simulation.IsLimited() And LimitViaForce) = True Then  'We are limited via a script so we need to use the time difference 
                    If MainModule.Renderer.IsPaused() = False Or (MainModule.Simulation.IsSingleStep() = True) Then
                        CurTime = MainModule.Simulation.StepElapsed()   'Advance animation using d3d elapsed time
                    End If
                Else
                    CurTime = MainModule.FrameTimer.Elapsed 'Just advance as usual
                End If

                m_State.Elapsed = m_State.Elapsed + CurTime 'get current elapsed time of animation

                Percent = m_State.Elapsed / m_State.Duration 'get animation percent
                If Percent >= 1 Then 'has animation reached the end?
                    m_State.CurrentValue = m_State.Target 'yes, just set the value and end animation
                    m_State.Duration = 0
                Else
                    ' Each eased effect remaps Percent through MainModule.Bezier several times. An
                    ' Effect matching none of the four cases leaves Result at 0, holding the value
                    ' at Start until time runs out.
                    Select Case m_State.Effect
                        Case TransitionType.Linear
                            Result = Percent
                        Case TransitionType.EaseIn
                            Percent = MainModule.Bezier(Percent, 0, 0.8, 1, 1)
                            Percent = MainModule.Bezier(Percent, 0, 0.8, 1, 1)
                            Result = MainModule.Bezier(Percent, 0, 1, 1, 1)
                        Case TransitionType.EaseOut
                            Percent = MainModule.Bezier(Percent, 0, 0, 0.2, 1)
                            Percent = MainModule.Bezier(Percent, 0, 0, 0.2, 1)
                            Result = MainModule.Bezier(Percent, 0, 0, 0, 1)
                        Case TransitionType.EaseInOut
                            Percent = MainModule.Bezier(Percent, 0, 0.8, 1, 1)
                            Percent = MainModule.Bezier(Percent, 0, 0.8, 1, 1)
                            Result = MainModule.Bezier(Percent, 0, 0, 1, 1)
                    End Select

                    'Check for overtime
                    If Percent >= 1 Then
                        Dim longval As Integer = 1 'Dunno why I put this in, it seems pointless...
                        m_State.CurrentValue = m_State.Target
                        m_State.Duration = 0
                    End If

                    If Percent < 1 Then
                        ' Linear interpolation between Start and Target by Result. For example,
                        ' Start 0, Target 10, Elapsed 2 and Duration 5 give a Result of 0.4 and a
                        ' CurrentValue of 4.
                        m_State.CurrentValue = ((m_State.Target - m_State.Start) * Result) + m_State.Start
                    End If
                End If
            Else
                m_HasChanged = False
            End If
        End If
    End Sub
    Public Sub New()
        Startup.Loader.Touch()
        ' The default speed is 5 time units per transition, and limiting via force starts switched
        ' off.
        m_Speed = 5
        m_LimitViaForce = False
    End Sub
End Class
End Namespace
