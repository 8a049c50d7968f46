' Computes gravitational N-body derivatives for the bodies held in World and drives each frame's
' step. The three evaluate functions return a Derivative whose Dx is a velocity and whose Dv is an
' acceleration summed from enabled primary bodies. EvaluateInitial samples a body's stored state,
' Evaluate takes a trial position and velocity for that body, and EvaluateState takes an arbitrary
' point. UpdateNBody integrates either per system with runtime mass or through IntegrateBodies,
' then commits positions and calls UpdateAfterStep, which is the same tail as ApplyIntegration.
Imports System.Math
Imports MTV3D65
Imports SlimDX

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Physics

#Region " Declarations "
    ''' <summary>
    ''' Gates UpdateNBody; as a Boolean it starts False, so no step runs until it is set to True.
    ''' </summary>
    Private isRunning As Boolean
#End Region

    ''' <summary>
    ''' If the body is disabled, output is returned without any of its fields being assigned.
    ''' </summary>
    Public Function EvaluateInitial(ByVal index As Integer, ByVal dt As Double) As PhysicsMath.Derivative
        Dim output As PhysicsMath.Derivative

        If World.Bodies(index).Enabled Then
            ' http://www.myphysicslab.com/n_body.html
            Dim state As PhysicsMath.Derivative
            ' The body's state is extrapolated by dt using its stored rates; with dt = 0 this is
            ' just its current Position and Velocity.
            state.Dx = World.Bodies(index).Position + World.Bodies(index).PositionRate * dt 'F=Li Fi dt
            state.Dv = World.Bodies(index).Velocity + World.Bodies(index).VelocityRate * dt 'v=Fidt/m

            Dim acceleration As New PhysicsMath.Vector3D(0, 0, 0)

            Dim count As Integer = World.BodyCount()
            For i As Integer = 1 To count
                ' The body itself is skipped, so it exerts no pull on itself; only enabled bodies
                ' flagged Primary attract, while any evaluated body can feel that pull.
                If Not (index = i) And World.Bodies(i).Enabled AndAlso World.Bodies(i).Primary Then

                    ' Attractors are advanced by their own PositionRate over the same dt, so both
                    ' ends of each pair refer to the same moment.
                    Dim other As PhysicsMath.Vector3D = World.Bodies(i).Position + World.Bodies(i).PositionRate * dt

                    Dim current As PhysicsMath.Vector3D = state.Dx
                    Dim distance As Double = PhysicsMath.Distance(current, other)

                    Dim force As Double = GravityAcceleration(distance, World.Bodies(i).Mass)
                    ' force is a scalar magnitude, and the offset divided by distance turns it
                    ' into a unit direction toward the attractor. Example: other lies 3 units
                    ' along X with force 2, so X gains 2*3/3 = 2 and Y and Z are unchanged.
                    acceleration.X += force * (other.X - current.X) / distance
                    acceleration.Y += force * (other.Y - current.Y) / distance
                    acceleration.Z += force * (other.Z - current.Z) / distance
                End If
            Next

            ' The derivative of position is the extrapolated velocity, and the derivative of
            ' velocity is the summed acceleration.
            output.Dx = state.Dv
            output.Dv = acceleration
        End If

        Return output
    End Function

    ''' <summary>
    ''' Works like EvaluateInitial, but the starting position and velocity come from the caller, so
    ''' intermediate trial states for body index can be evaluated; the stored rates are still added
    ''' over dt.
    ''' </summary>
    Public Function Evaluate(ByVal index As Integer, ByVal position As PhysicsMath.Vector3D, ByVal velocity As PhysicsMath.Vector3D, ByVal dt As Double) As PhysicsMath.Derivative
        Dim output As PhysicsMath.Derivative

        If World.Bodies(index).Enabled Then
            ' http://www.myphysicslab.com/n_body.html
            Dim state As PhysicsMath.Derivative
            state.Dx = position + World.Bodies(index).PositionRate * dt 'F=Li Fi dt
            state.Dv = velocity + World.Bodies(index).VelocityRate * dt 'v=Fidt/m

            Dim acceleration As New PhysicsMath.Vector3D(0, 0, 0)

            Dim count As Integer = World.BodyCount()
            For i As Integer = 1 To count
                If Not (index = i) And World.Bodies(i).Enabled AndAlso World.Bodies(i).Primary Then

                    Dim other As PhysicsMath.Vector3D = World.Bodies(i).Position + World.Bodies(i).PositionRate * dt

                    Dim current As PhysicsMath.Vector3D = state.Dx
                    Dim distance As Double = PhysicsMath.Distance(current, other)

                    Dim force As Double = GravityAcceleration(distance, World.Bodies(i).Mass)
                    acceleration.X += force * (other.X - current.X) / distance
                    acceleration.Y += force * (other.Y - current.Y) / distance
                    acceleration.Z += force * (other.Z - current.Z) / distance
                End If
            Next

            output.Dx = state.Dv
            output.Dv = acceleration
        End If

        Return output
    End Function

    ''' <summary>
    ''' Evaluates at a free point with no source body: position and velocity are used unchanged, and
    ''' dt only advances the attracting bodies.
    ''' </summary>
    Public Function EvaluateState(ByVal position As PhysicsMath.Vector3D, ByVal velocity As PhysicsMath.Vector3D, ByVal dt As Single) As PhysicsMath.Derivative
        Dim output As PhysicsMath.Derivative

        Dim state As PhysicsMath.Derivative
        state.Dx = position
        state.Dv = velocity

        ' http://www.myphysicslab.com/n_body.html
        Dim acceleration As New PhysicsMath.Vector3D(0, 0, 0)

        Dim count As Integer = World.BodyCount()
        For i As Integer = 1 To count
            ' No index is excluded here, so every enabled primary body contributes.
            If World.Bodies(i).Enabled AndAlso World.Bodies(i).Primary Then

                Dim other As PhysicsMath.Vector3D = World.Bodies(i).Position + World.Bodies(i).PositionRate * CDbl(dt) 'F=Li Fi dt

                Dim current As PhysicsMath.Vector3D = state.Dx
                Dim distance As Double = PhysicsMath.Distance(current, other)

                Dim force As Double = GravityAcceleration(distance, World.Bodies(i).Mass)
                acceleration.X += force * (other.X - current.X) / distance
                acceleration.Y += force * (other.Y - current.Y) / distance
                acceleration.Z += force * (other.Z - current.Z) / distance
            End If
        Next

        output.Dx = state.Dv
        output.Dv = acceleration
        Return output
    End Function

    ''' <summary>
    ''' Commits every body's new position and runs post-step work without integrating anything.
    ''' </summary>
    Public Sub ApplyIntegration()
        For i As Integer = 1 To World.BodyCount()
            World.Bodies(i).UpdatePosition()
        Next

        UpdateAfterStep()
    End Sub

    Public Sub UpdateNBody()
        ' http://www.myphysicslab.com/spring-systems.html
        ' http://www.myphysicslab.com/e1.html
        ' http://www.myphysicslab.com/implicit-euler.html
        ' http://www.myphysicslab.com/integrators.html
        ' http://www.myphysicslab.com/collision.html
        ' http://www.myphysicslab.com/hanging.html
        ' http://www.myphysicslab.com/read.html
        ' http://www.myphysicslab.com/n_body.html

        If Not isRunning Then Return

        Dim optimizeStart As Integer

        ' With runtime mass, each body integrates itself and systems are periodically
        ' recalculated; otherwise IntegrateBodies handles the whole step.
        If World.Settings.EnableRuntimeMass Then
            For i As Integer = 1 To World.BodyCount()
                World.Bodies(i).Integrate()
            Next

            ' True only when FrameCount is a multiple of 500. For example, 1000/500 = 2 equals
            ' 1000\500 = 2, but 1001/500 = 2.002 differs from 2.
            If World.Fps.FrameCount / 500 = World.Fps.FrameCount \ 500 Then
                For i As Integer = 1 To SystemCount()
                    If World.Systems(i).Enabled Then
                        RecalculateSystem(i)
                    End If
                Next
                RecalculateSystems()
            End If

            ApplyRuntimeMass()
            If SystemCount() > 1 Then
                optimizeStart = 1
            End If

            For i As Integer = 1 To SystemCount()
                If World.Systems(i).Enabled Then
                    ' Each enabled system adds the step its own Timer derives from the frame time,
                    ' so elapsed time is tracked per system.
                    World.Systems(i).ElapsedTime += World.Systems(i).Timer.GetStep(World.Settings.Fps.FrameTime())
                End If
            Next
        Else
            IntegrateBodies()
        End If

        ' Runs as a separate pass after every body has been integrated, matching ApplyIntegration.
        For i As Integer = 1 To World.BodyCount()
            World.Bodies(i).UpdatePosition()
        Next

        UpdateAfterStep()
    End Sub

    Public Sub ClearRelativeTrails()
        For i As Integer = 1 To World.BodyCount()
            ' Only cluster bodies whose trail is in Relative mode are cleared; all other trails
            ' are kept.
            If World.Bodies(i).Type = ObjectTypes.BodyType.Cluster AndAlso World.Bodies(i).GetTrail().Mode = TrailMode.Relative Then
                World.Bodies(i).ClearTrail()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every body's trail regardless of its type or trail mode.
    ''' </summary>
    Public Sub ClearTrail()
        For i As Integer = 1 To World.BodyCount()
            World.Bodies(i).ClearTrail()
        Next
    End Sub

End Class
End Namespace
