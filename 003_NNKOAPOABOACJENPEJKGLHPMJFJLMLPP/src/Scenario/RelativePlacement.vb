' Describes where a body starts, either as a given physics state or relative to a named body by
' distance, inclination and azimuth. Resolve converts the relative form into a state computed from
' that body's current position.
Namespace Scenario
	Public Class RelativePlacement
		Public State As Physics.BodyState
		Public PositionOffset As OffsetVector
		Public VelocityOffset As OffsetVector
		Public TargetName As String
		Public Inclination As Single
		Public Azimuth As Single
		Public Distance As Double
		Public ExtraValue1 As Double
		Public ExtraValue2 As Double
		Public ExtraValue3 As Double
		Public ExtraValue4 As Double
		Public Sub New(a As Physics.BodyState)
			MyClass.State = a
			TargetName = Nothing
			PositionOffset = New OffsetVector()
			VelocityOffset = New OffsetVector()
		End Sub
		Public Sub New(a As String)
			MyClass.TargetName = a
			MyClass.Distance = 0
			PositionOffset = New OffsetVector()
			VelocityOffset = New OffsetVector()
		End Sub
		Public Sub New(a As String, b As Double, e As Single, g As Single)
			MyClass.TargetName = a
			MyClass.Distance = b
			MyClass.Inclination = e
			MyClass.Azimuth = g
			PositionOffset = New OffsetVector()
			VelocityOffset = New OffsetVector()
		End Sub
		Public Sub Resolve()
			' Placements built from a state have no target name, so Resolve keeps their state as
			' given.
			If TargetName Is Nothing Then
				Return
			End If
			Dim index As Integer = Simulation.BodyIndex.FindByName(TargetName)
			' If the name does not give a valid index, State is left as it was.
			If Simulation.BodyIndex.IsValid(index) Then
				Dim newState As Physics.BodyState = Simulation.ComputeOrbitState(Simulation.Bodies(index).Position, Distance, Inclination, Azimuth)
				State = newState
			End If
		End Sub
	End Class
End Namespace
