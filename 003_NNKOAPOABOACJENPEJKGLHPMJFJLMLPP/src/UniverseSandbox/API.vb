Namespace UniverseSandbox
    ''' <summary>
    ''' Facade tying the graphics, input, clock, factory and settings objects to the shared World
    ''' state. Start sets Started, and Halt clears Updating and sets Stopped.
    ''' </summary>
    Public Class API
        Public Graphics As GraphicsEngine
        Public Input As InputManager
        Public Clock As FrameClock
        Public Factory As BodyFactory
        Public Settings As EngineSettings
        Public Initialized As Boolean
        Public Stopped As Boolean
        Public Started As Boolean
        Public Speed As Single
        Public Updating As Boolean
        Public Paused As Boolean
        Public ExtraTicks As Integer
        Public Loaded As Boolean

        ''' <summary>
        ''' Each subsystem object is created here, so all five are set before any other member of
        ''' this instance runs.
        ''' </summary>
        Public Sub New()
            Graphics = New GraphicsEngine
            Input = New InputManager
            Clock = New FrameClock
            Factory = New BodyFactory
            Settings = New EngineSettings
        End Sub

        ''' <summary>
        ''' An Id of 0 means there is no active body and is rejected before World.Physics is asked,
        ''' so an unset body never reaches the validity check.
        ''' </summary>
        Public ReadOnly Property HasValidActiveBody As Boolean
            Get
                If World.ActiveBody.Id = 0 Then
                    Return False
                End If
                If World.Physics.IsValid(World.ActiveBody.Id) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        Public ReadOnly Property CanEditActiveBody As Boolean
            Get
                ' Uses non-short-circuit And, so Locked is read even when Loaded is False. The
                ' result is True only for a loaded, unlocked body.
                Return World.ActiveBody.Loaded And Not World.ActiveBody.Locked
            End Get
        End Property

        ''' <summary>
        ''' Walks indexes 1 through World.BodyCount() inclusive and sums Mass only for slots whose
        ''' Exists is True. For example, masses 2 and 3 plus a removed 5 give 5, and with no bodies
        ''' the result is 0.
        ''' </summary>
        Public ReadOnly Property TotalMass As Double
            Get
                Dim total As Double
                For i = 1 To World.BodyCount()
                    If World.Bodies(i).Exists Then
                        total += World.Bodies(i).Mass
                    End If
                Next
                Return total
            End Get
        End Property

        ''' <summary>
        ''' The scene is reset before Started is set and rebuilt before the simulation starts.
        ''' ExtraTicks captures World.Clock.FrameCount only after the simulation has been started.
        ''' </summary>
        Public Sub Start()
            Graphics.Scene.Reset(True)
            Started = True
            Graphics.Scene.Build()
            World.Simulation.Start()
            ExtraTicks = World.Clock.FrameCount
        End Sub

        Public Sub Render()
            Graphics.Render()
        End Sub

        Public Sub Halt()
            ' Updating is cleared before Graphics.Halt is called, and Stopped is set only once
            ' that call returns.
            Updating = False
            Graphics.Halt()
            Stopped = True
        End Sub

        Public Sub ComputeCenterOfMass()
            ' Passes Nothing to CenterOfMass, then feeds each existing body's position, that
            ' point, the running vector and TotalMass to Accumulate.
            Dim p As Geometry.Vector3D = World.Physics.CenterOfMass(Nothing)
            Dim total As Double
            total = World.Api.TotalMass
            Dim centerOfMass As New Geometry.Vector3D(0, 0, 0)
            For i = 1 To World.BodyCount()
                If World.Bodies(i).Exists Then World.Physics.Accumulate(World.Bodies(i).Position, p, centerOfMass, total)
            Next
        End Sub

        ''' <summary>
        ''' Creates a body through the factory and marks the factory's new body as a hidden Marker.
        ''' It then names the body from the protected string store and passes x and y to Setup as a
        ''' two-element array, returning the new index.
        ''' </summary>
        Public Function AddMarker(x As Integer, y As Integer) As Integer
            Dim index As Integer
            index = World.Api.Factory.CreateBody()
            World.NewBody.Type = World.BodyType.Marker
            World.NewBody.Visible = False
            World.Bodies(index).Name = ProtectedStrings.Store.Lookup(127938)
            Dim coords(1) As Integer
            coords(0) = x
            coords(1) = y
            World.Bodies(index).Setup(coords)
            Return index
        End Function

        Public Function PlacePositionMarker(position As Geometry.Vector3D) As Integer
            ' -99 is the sentinel for no marker found, and the Static value keeps the last index
            ' across calls.
            Static lastIndex As Integer = -99
            Dim index As Integer = -99
            ' Scans from 1 upward and stops at the first helper whose Kind is PositionMarker, so
            ' with several such helpers the lowest index is used.
            For i = 1 To World.BodyCount()
                If World.Bodies(i).IsHelper() Then
                    If World.Bodies(i).Helper().Kind = HelperKind.PositionMarker Then
                        index = i
                        Exit For
                    End If
                End If
            Next
            ' An existing marker is reused; a new hidden marker is added only when none is
            ' found.
            If index = -99 Then
                index = World.Api.AddHiddenMarker(ProtectedStrings.Store.Lookup(127962))
            End If
            lastIndex = index
            World.Bodies(index).Position = position
            ' Flags the body as changed after its position has been replaced.
            World.Bodies(index).Dirty = True
            Return index
        End Function

        Public Function PlaceCursor() As Integer
            Dim ind As Integer
            Dim i As Integer
            Dim last As Integer
            ' The sentinel and scan bounds are assigned only when the store check fails.
            If Not ProtectedStrings.Store.Check(2076) Then
                ind = -99
                last = World.BodyCount()
                i = 1
            End If
            ' Same first-match scan as PlacePositionMarker, looking for a Cursor helper instead.
            Do While i <= last
                If World.Bodies(i).IsHelper() Then
                    If World.Bodies(i).Helper().Kind = HelperKind.Cursor Then
                        ind = i
                        Exit Do
                    End If
                End If
                i += 1
            Loop
            If ind = -99 Then
                ind = World.Api.AddHiddenMarker(ProtectedStrings.Store.Lookup(127994))
            End If
            ' The cursor's gizmo moves to the centre of mass computed with Nothing, not to any
            ' body's position.
            World.Bodies(ind).Helper().Gizmo.MoveTo(World.Physics.CenterOfMass(Nothing))
            World.Bodies(ind).Dirty = True
            Return ind
        End Function

        ''' <summary>
        ''' AddMarkerBody, AddHiddenMarker and AddVisibleMarker follow the same steps and differ
        ''' only in Visible, plus AddHiddenMarker also clearing Selectable.
        ''' </summary>
        Public Function AddMarkerBody(ByVal Name As String) As Integer
            Dim index As Integer = Factory.CreateBody()
            World.NewBody.Type = World.BodyType.Marker
            World.NewBody.Visible = False
            World.Bodies(index).Name = Name
            World.Bodies(index).Setup(Nothing)

            Return index
        End Function

        Public Function AddHiddenMarker(Name As String) As Integer
            Dim index As Integer = Factory.CreateBody()
            World.NewBody.Type = World.BodyType.Marker
            World.NewBody.Visible = False
            World.Bodies(index).Name = Name
            World.Bodies(index).Setup(Nothing)
            ' Selectable is cleared after Setup, so this value holds once Setup has run.
            World.Bodies(index).Selectable = False
            Return index
        End Function

        Public Function AddVisibleMarker(lName As String) As Integer
            Dim index As Integer = Factory.CreateBody()
            World.NewBody.Type = World.BodyType.Marker
            World.NewBody.Visible = True
            World.Bodies(index).Name = lName
            World.Bodies(index).Setup(Nothing)

            Return index
        End Function

        Public Sub FocusCameraTarget()
            ' Focuses the graphics on the index reported by the camera's target.
            Graphics.Focus(World.Camera.TargetIndex())
        End Sub

        Public Function AddMoon(Name As String, mass As Double, velocity As Double) As Integer
            Dim index As Integer
            If Not ProtectedStrings.Store.Check(2080) Then
                ' Returns 0 when no body is selected, since the moon is placed relative to the
                ' selected body.
                If Not World.Interface.Selection.HasBody() Then
                    Return 0
                End If
                index = Factory.CreateBody()
                World.NewBody.Type = World.BodyType.Planet
                World.NewBody.Visible = True
                World.Bodies(index).Name = Name
                World.Bodies(index).Mass = World.ParseMass(ProtectedStrings.Store.Lookup(128024))
            End If
            World.Bodies(index).Radius = World.ParseDistance(ProtectedStrings.Store.Lookup(128040), 0)
            ' Velocity is the selected body's velocity plus the given speed along Y. Position is
            ' offset along X by 1.05 times that body's radius, so a parent of radius 100 at the
            ' origin puts the moon at (105, 0, 0).
            World.Bodies(index).Velocity = World.Bodies(World.Interface.Selection.BodyIndex()).Velocity + New Geometry.Vector3D(0, velocity, 0)
            World.Bodies(index).Position = World.Bodies(World.Interface.Selection.BodyIndex()).Position + New Geometry.Vector3D(World.Bodies(World.Interface.Selection.BodyIndex()).Radius * 1.05, 0, 0)
            World.Bodies(index).Setup(Nothing)
            Return index
        End Function

    End Class
End Namespace
