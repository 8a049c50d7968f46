' Keeps a space object's position, size and motion in step: placed objects get their position from
' their placement mode, and mass, radius and density are kept consistent by deriving one from the
' other two. Update advances the object each tick, either from its physics body or from queued
' deltas. All members share the state held in _data and _placement. SyncMeshPosition pushes the
' resulting position to the mesh, and Refresh notifies the owning container.
Imports MTV3D65

Namespace Simulation
Partial Public Class SpaceObject
	Private _isActive As Boolean
	Private _isDestroyed As Boolean
	Private _canMove As Boolean
	Private _densityChanged As Boolean
	Private _useTint As Boolean

	Private _container As ObjectContainer

	Private _placement As PlacementSettings
	Private _isAttached As Boolean
	Private _data As SpaceObjectData

	Public Sub UpdatePlacement()
		' When this guard flag is set, nothing is recomputed. Objects that are not of the Placed
		' kind are never repositioned here.
		If (AppState.Guard.IsSet(1580)) Then
			Exit Sub
		End If
		If _data.Kind = ObjectKind.Placed Then
			' Fixed mode leaves the position untouched. The other modes derive it from points, an
			' offset under a matrix, two endpoints, or a solver seeded with a center computed from
			' no points.
			Select Case _placement.Mode
				Case PlacementMode.Fixed
				Case PlacementMode.Points
					_data.Position = Engine.Calc.ComputeCenter(_placement.Points)
				Case PlacementMode.Transformed
					_data.Position = Transforms.Default.Transform(_placement.Offset, _placement.Matrix)
				Case PlacementMode.Between
					' Unlike the other modes, the position is passed to PlaceBetween rather than
					' assigned from a return value.
					Engine.Placer.PlaceBetween(_placement.Origin, _placement.Target, _data.Position)
				Case PlacementMode.Origin
					_data.Position = Engine.Calc.ComputeCenter(Nothing)
				Case PlacementMode.Solved
					' The solver must receive its input and be updated before GetResult is read.
					_placement.Solver.Assign(Engine.Calc.ComputeCenter(Nothing))
					_placement.Solver.Update()
					_data.Position = _placement.Solver.GetResult()
			End Select
		End If
	End Sub

	''' <summary>
	''' Objects that are not placed report None, whatever placement settings are stored.
	''' </summary>
	Public ReadOnly Property CurrentPlacementMode() As PlacementMode
		Get
			If _data.Kind = ObjectKind.Placed Then
				Return _placement.Mode
			Else
				Return PlacementMode.None
			End If
		End Get
	End Property

	Public Function GetPlacementMatrix() As TV_3DMATRIX
		Return _placement.Matrix
	End Function

	Public ReadOnly Property PlacementPoints() As Array
		Get
			Return _placement.Points
		End Get
	End Property


	Public Sub UpdateRadius()
		' Both inputs must be positive, so a zero or negative mass or density leaves the old
		' radius in place.
		If _data.Mass > 0 And _data.Density > 0 Then
			_data.Radius = Engine.Calc.RadiusFromMassAndDensity(_data.Mass, _data.Density)
		End If
	End Sub


	Public Sub UpdateMass()
		If _data.Radius > 0 And _data.Density > 0 Then
			' The mass goes through SetMass instead of being written to _data directly.
			Me.SetMass(Engine.Calc.MassFromRadiusAndDensity(_data.Radius, _data.Density))
		End If
	End Sub

	Public Sub UpdateDensity()
		If _data.Mass > 0 And _data.Radius > 0 Then
			Me.SetDensity(Engine.Calc.DensityFromMassAndRadius(_data.Mass, _data.Radius))
			' Records that the density was derived here rather than set.
			_densityChanged = True
		End If
	End Sub

	Public Sub Update()
		If AppState.Guard.IsSet(1584) Then
			' Inactive objects neither age nor expire.
			If Not _isActive Then Exit Sub
			' A Lifetime of zero or less turns off the age check. With Lifetime 10 and Age 10.5
			' the object is destroyed, and IsExpired can still end it either way.
			If _data.Lifetime > 0 And _data.Age > _data.Lifetime Then
				Me.Destroy()
				Exit Sub
			ElseIf _data.IsExpired Then
				Me.Destroy()
				Exit Sub
			End If
			If Not _canMove Then Exit Sub

			If Engine.Timing.IsPaused() Then Exit Sub

			' The previous values are saved before any change, so they hold the last tick's state.
			_data.PreviousPosition = _data.Position
			_data.PreviousVelocity = _data.Velocity
			_data.Age += Engine.Clock.GetStep()

			If Me.UsesPhysics() Then
				Me.UpdateCollisions()

				' Collision handling can destroy the object, and this stops the rest of the update
				' for it.
				If _isDestroyed Then Exit Sub

				Dim tempPosition As TV_3DVECTOR
				tempPosition = Engine.Physics.GetBodyPosition(_data.BodyIndex)

				If _isAttached Then
					Me.UpdateAttached()
				Else

					' The body's physics-space position is converted back and the reference
					' frame's position is added.
					_data.Position = Engine.Calc.FromPhysicsPosition(tempPosition) + Engine.ReferenceFrames(_data.ReferenceFrameIndex).Position

					Dim velocityPart As TV_3DVECTOR
					velocityPart = Engine.Physics.GetBodyLinearVelocity(_data.BodyIndex)
					_data.Velocity = Engine.Calc.FromPhysicsVelocity(velocityPart) + Engine.ReferenceFrames(_data.ReferenceFrameIndex).Velocity
				End If

				_data.AngularVelocity = Engine.Calc.FromPhysicsAngularVelocity(Engine.Physics.GetBodyAngularVelocity(_data.BodyIndex))
				Me.UpdateOrientation()

				' The mesh orientation is copied from the physics body every tick.
				Engine.Meshes(_data.MeshIndex).SetQuaternion(Engine.Physics.GetBodyQuaternion(_data.BodyIndex))
			Else
				' Attached objects without physics drop their queued deltas and do not move.
				If (_isAttached) Then
					_data.PositionDelta = Geometry.Vector3D.Zero()
					_data.VelocityDelta = Geometry.Vector3D.Zero()
				End If


				_data.Position += _data.PositionDelta
				_data.Velocity += _data.VelocityDelta

				' Each delta is applied once and then cleared, so a queued change affects one tick
				' only.
				_data.PositionDelta = Geometry.Vector3D.Zero()
				_data.VelocityDelta = Geometry.Vector3D.Zero()


				' Each axis turns by its rate times the step. For example, 0.5 × 0.02 gives 0.01
				' about X.
				Engine.Meshes(_data.MeshIndex).RotateX(CType(_data.AngularVelocity.X * Engine.Clock.GetStep(), Single))
				Engine.Meshes(_data.MeshIndex).RotateY(CType(_data.AngularVelocity.Y * Engine.Clock.GetStep(), Single))
				Engine.Meshes(_data.MeshIndex).RotateZ(CType(_data.AngularVelocity.Z * Engine.Clock.GetStep(), Single))
			End If
		End If
	End Sub

	Public Function SyncMeshPosition() As TV_3DVECTOR
		Dim tempPosition As TV_3DVECTOR
		tempPosition = Me.GetPosition()

		' A negative mesh index means there is no mesh, but the position is still returned.
		If _data.MeshIndex >= 0 Then Engine.Meshes(_data.MeshIndex).SetPosition(Me.GetPosition().x, Me.GetPosition().y, Me.GetPosition().z)
		Return tempPosition

	End Function


	Public Property Temperature() As Double
		Get
			Return _data.Temperature
		End Get
		Set(ByVal value As Double)
			_data.Temperature = value
		End Set
	End Property

	Public Sub Refresh()
		If Not _container Is Nothing Then _container.Refresh(Me.GetId(), True)
	End Sub

	Public ReadOnly Property CurrentVelocity() As Geometry.Vector3D
		Get
			Return _data.Velocity
		End Get
	End Property

	Public Property UseTint() As Boolean
		Get
			Return Me._useTint
		End Get
		Set(ByVal value As Boolean)
			Me._useTint = value
		End Set
	End Property


	Public Property Color() As TV_COLOR
		Get
			Return _data.Material.GetColor()
		End Get
		Set(ByVal value As TV_COLOR)
			' The colour is wrapped in a new ColorValue before the material takes it.
			_data.Material.Assign(New ColorValue(value))
		End Set
	End Property

	Public ReadOnly Property TintVector() As TV_4DVECTOR
		Get
			If _useTint Then Return _data.Material.GetColorVector()
			' Without tint, a neutral all-ones vector is returned.
			Return New TV_4DVECTOR(1, 1, 1, 1)
		End Get
	End Property
End Class
End Namespace
