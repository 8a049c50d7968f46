' Resolves how loaded bodies relate to each other once their per-body records exist. Target names
' are turned into attach or link constraints by walking the parent tree down from its roots.
' Particle-cloud bodies share a fixed particle budget by mass, and orbit specs place bodies
' relative to their orbit parent. Every record lookup goes from a simulation body index through
' FindRecordIndex, so bodyRecords must be filled before any of these steps run. Each step is gated
' by a flag from StringVault, and orbit placement orders bodies so parents are positioned first.
Imports System.Collections.Generic

Namespace Core
Partial Public Class SimulationLoader

    Private tokens() As FileFormat.Token
    Private fileName As String = ""
    Private fileLines As Array

    Private Const TabSeparator As String = vbTab
    Private Const LineSeparator As String = vbLf & vbCr

    Private lineNumber As Integer
    Private loaded As Boolean

    Private fileHeader As SimulationLoader.Header
    ''' <summary>
    ''' Searched from index 1 by FindRecordIndex; slot 0 is the record callers read when a body has
    ''' no matching record.
    ''' </summary>
    Private bodyRecords() As SimulationLoader.BodyRecord

    ''' <summary>
    ''' When set, bodies whose name matches one of two vault strings get a link instead of an
    ''' attachment in ApplyTargets.
    ''' </summary>
    Private linkEnabled As Boolean

    Private initialSnapshot As Persistence.Snapshot
    Private currentSnapshot As Persistence.Snapshot

    ''' <summary>
    ''' Depth-first walk of the children of parentIndex. Each child with a target name is
    ''' constrained either to the parent itself, when the target is one of two reserved names
    ''' compared case-insensitively, or to the body found by that name. The walk then recurses into
    ''' the child whether or not it had a target, so grandchildren are handled after their parent.
    ''' </summary>
    Private Sub ApplyTargets(ByVal parentIndex As Integer)
        If StringVault.Instance.Flag(388) Then
            Dim bodyIndex, recordIndex As Integer
            For bodyIndex = 1 To Simulation.BodyCount()
                If Simulation.Bodies(bodyIndex).ParentIndex = parentIndex Then
                    recordIndex = FindRecordIndex(bodyIndex)
                    ' Comparing a string with Nothing in VB treats Nothing as empty, so both null
                    ' and empty target names skip the constraint.
                    If bodyRecords(recordIndex).TargetName <> Nothing Then
                        If bodyRecords(recordIndex).TargetName.ToLower() = StringVault.Instance.Text(28646) Or bodyRecords(recordIndex).TargetName.ToLower() = StringVault.Instance.Text(28658) Then
                            If Simulation.Bodies(bodyIndex).Name = StringVault.Instance.Text(28674) And linkEnabled Then
                                Simulation.Mechanics.LinkTo(bodyIndex, parentIndex)
                            Else
                                Simulation.Mechanics.AttachTo(bodyIndex, parentIndex)
                            End If
                        ElseIf Simulation.Bodies(bodyIndex).Name = StringVault.Instance.Text(28684) And linkEnabled Then
                            Simulation.Mechanics.LinkTo(bodyIndex, Simulation.FindBodyIndex(bodyRecords(recordIndex).TargetName))
                        Else
                            Simulation.Mechanics.AttachTo(bodyIndex, Simulation.FindBodyIndex(bodyRecords(recordIndex).TargetName))
                        End If
                    End If
                    ApplyTargets(bodyIndex)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Starts ApplyTargets at every root body, meaning those with parent index 0, so every body
    ''' hanging below a root is reached.
    ''' </summary>
    Private Sub ApplyAllTargets()
        Dim bodyIndex As Integer
        For bodyIndex = 1 To Simulation.BodyCount()
            If Simulation.Bodies(bodyIndex).ParentIndex = 0 Then
                ApplyTargets(bodyIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Linear search over records 1 to the upper bound for the one whose BodyId matches. It returns
    ''' 0 when none does, and callers index bodyRecords with that result directly.
    ''' </summary>
    Private Function FindRecordIndex(ByVal bodyId As Integer) As Integer
        Dim recordIndex As Integer
        For recordIndex = 1 To bodyRecords.GetUpperBound(0)
            If bodyRecords(recordIndex).BodyId = bodyId Then
                Return recordIndex
            End If
        Next
        Return 0
    End Function

    Public Sub DistributeParticles()
        If StringVault.Instance.Flag(392) Then
        Else
            ' The fixed budget is split by mass share: with clouds of mass 3 and 1, totalMass is 4
            ' and they get 7500 and 2500 particles. CInt rounds each share separately, so the
            ' spawned total can differ slightly from 10000.
            Dim totalParticles As Integer = 10000
            Dim particleCount As Integer = 0
            Dim totalMass As Double = 0
            Dim i, j As Integer
            Dim emitter As ParticleEmitter
            For i = 1 To Simulation.BodyCount()
                If Simulation.Bodies(i).Type = Definitions.ObjectType.ParticleCloud Then
                    totalMass += Simulation.Bodies(i).Mass
                End If
            Next
            For j = 1 To Simulation.BodyCount()
                If Simulation.Bodies(j).Type = Definitions.ObjectType.ParticleCloud Then
                    ' If clouds exist but their masses sum to zero, the ratio is NaN and CInt
                    ' throws an OverflowException.
                    particleCount = CInt(totalParticles * (Simulation.Bodies(j).Mass / totalMass))
                    ' A separate emitter is taken from the renderer for each cloud body and
                    ' spawned with the body index j and its color.
                    emitter = Simulation.Renderer.Particles.GetEmitter()
                    emitter.Spawn(j, Simulation.Bodies(j).Color, particleCount)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds a parents-first order of all bodies. For bodies 1 and 2 where 1 orbits 2, visiting 1
    ''' first recurses into 2, so the result is 2, 1.
    ''' </summary>
    Private Function OrbitPlacementOrder() As List(Of Integer)
        Dim order As New List(Of Integer)
        Dim visited As New HashSet(Of Integer)
        Dim bodyIndex As Integer
        For bodyIndex = 1 To Simulation.BodyCount()
            AddWithOrbitParents(bodyIndex, order, visited)
        Next
        Return order
    End Function

    Private Sub AddWithOrbitParents(ByVal bodyIndex As Integer, ByVal order As List(Of Integer), ByVal visited As HashSet(Of Integer))
        If visited.Contains(bodyIndex) Then Return
        ' Marking before recursing stops orbit cycles from looping forever; in a cycle, the body
        ' reached first ends up after the others.
        visited.Add(bodyIndex)
        Dim recordIndex As Integer = FindRecordIndex(bodyIndex)
        If bodyRecords(recordIndex).OrbitSpec <> "" Then
            ' Only the parent index is used here; the orbit spec is parsed again when the body is
            ' placed.
            Dim parentIndex As Integer = ParseOrbit(bodyRecords(recordIndex).OrbitSpec).ParentIndex
            If Simulation.Mechanics.IsValidBody(parentIndex) Then
                AddWithOrbitParents(parentIndex, order, visited)
            End If
        End If
        order.Add(bodyIndex)
    End Sub

    Public Sub PlaceOrbitingBodies()
        If StringVault.Instance.Flag(396) Then
            Dim bodyIndex, recordIndex As Integer
            Dim elements As Simulation.OrbitalElements
            Dim state As Simulation.StateVector
            For Each bodyIndex In OrbitPlacementOrder()
                ' Bodies are placed with each orbit parent before its children, so a child is
                ' offset from its parent's final position.
                recordIndex = FindRecordIndex(bodyIndex)
                If bodyRecords(recordIndex).OrbitSpec <> "" Then
                    elements = ParseOrbit(bodyRecords(recordIndex).OrbitSpec)
                    ' Bodies whose orbit parent is not a valid body are left where they are,
                    ' without any log message.
                    If Simulation.Mechanics.IsValidBody(elements.ParentIndex) Then
                        Dim message As String
                        If Simulation.Mechanics.IsValidBody(bodyIndex) Then
                            Dim log As MessageLog = Simulation.Console
                            message = StringVault.Instance.Text(28694) & Simulation.Bodies(elements.ParentIndex).Name & StringVault.Instance.Text(28770) & Simulation.FormatValue(Simulation.Bodies(elements.ParentIndex).Mass, 3)
                            log.Write(message, False)
                            ' The element set is converted, using both masses, to a position and
                            ' velocity relative to the parent. These are then shifted by the
                            ' parent's current position and velocity to give absolute values.
                            state = Simulation.Mechanics.ElementsToStateVector(elements, Simulation.Bodies(elements.ParentIndex).Mass, Simulation.Bodies(bodyIndex).Mass)
                            Simulation.Bodies(bodyIndex).Position = state.Position + Simulation.Bodies(elements.ParentIndex).Position
                            Simulation.Bodies(bodyIndex).Velocity = state.Velocity + Simulation.Bodies(elements.ParentIndex).Velocity
                        Else
                            ' An invalid body with a valid parent only logs a vault message;
                            ' nothing is moved.
                            Dim errorLog As MessageLog = Simulation.Console
                            message = StringVault.Instance.Text(28792)
                            errorLog.Write(message, False)
                        End If
                    End If
                End If
            Next
        End If
    End Sub

End Class
End Namespace
