' Stand-in for the TrueVision3D 6.5 library (MTV3D65): rigid-body physics, written from the program's calls.
' Bodies keep what is set on them; Simulate moves them by their velocities, gravity and damping (no contacts, so no collision events).
Namespace MTV3D65

    Public Class TVPhysics
        Private Class Body
            Public Mass As Single, Pos, Lin, Ang As TV_3DVECTOR, Rot As TV_3DMATRIX = M3.Ident()
            Public LinDamp As Single, AngDamp As TV_3DVECTOR, Frozen, AutoFreeze As Boolean, Group As Integer
            Public Shapes As New List(Of TV_4DVECTOR)
        End Class
        Private ReadOnly mBodies As New Dictionary(Of Integer, Body)
        Private mNext As Integer = 1, mActive As Integer, mGravity As TV_3DVECTOR
        Private ReadOnly mSettings As New Dictionary(Of String, Object)

        Public Sub Initialize()
            mBodies.Clear()
        End Sub

        Public Sub Unload()
            mBodies.Clear()
        End Sub

        Public Sub SetActiveSimulation(ByVal iSimulation As Integer)
            mActive = iSimulation
        End Sub

        Public Function GetActiveSimulation() As Integer
            Return mActive
        End Function

        Public Sub SetGlobalGravity(ByVal vGravity As TV_3DVECTOR)
            mGravity = vGravity
        End Sub

        Public Sub SetSolverModel(ByVal eSolver As CONST_TV_PHYSICS_SOLVER)
            mSettings("Solver") = eSolver
        End Sub

        Public Sub SetFrictionModel(ByVal eFriction As CONST_TV_PHYSICS_FRICTION)
            mSettings("Friction") = eFriction
        End Sub

        Public Sub SetMaterialInteractionBounciness(ByVal iGroup1 As Integer, ByVal iGroup2 As Integer, ByVal fBounciness As Single)
            mSettings("Bounce" & iGroup1 & "," & iGroup2) = fBounciness
        End Sub

        Public Sub SetMaterialInteractionEvents(ByVal iGroup1 As Integer, ByVal iGroup2 As Integer, Optional ByVal bEnable As Boolean = True)
            mSettings("Events" & iGroup1 & "," & iGroup2) = bEnable
        End Sub

        Public Function CreateBody(Optional ByVal fMass As Single = 0) As Integer
            mBodies(mNext) = New Body With {.Mass = fMass}
            mNext += 1
            Return mNext - 1
        End Function

        Public Sub DestroyBody(ByVal iBody As Integer)
            mBodies.Remove(iBody)
        End Sub

        Private Function B(ByVal iBody As Integer) As Body
            Dim r As Body = Nothing
            If Not mBodies.TryGetValue(iBody, r) Then r = New Body
            Return r
        End Function

        Public Sub AddBox(ByVal iBody As Integer, ByVal vMin As TV_3DVECTOR, ByVal vMax As TV_3DVECTOR)
            B(iBody).Shapes.Add(New TV_4DVECTOR(vMax.x - vMin.x, vMax.y - vMin.y, vMax.z - vMin.z, 0))
        End Sub

        Public Sub AddSphere(ByVal iBody As Integer, ByVal vCenter As TV_3DVECTOR, ByVal fRadius As Single)
            B(iBody).Shapes.Add(New TV_4DVECTOR(vCenter.x, vCenter.y, vCenter.z, fRadius))
        End Sub

        Public Sub AddCylinder(ByVal iBody As Integer, ByVal fRadius As Single, ByVal fHeight As Single)
            B(iBody).Shapes.Add(New TV_4DVECTOR(fRadius, fHeight, 0, -1))
        End Sub

        Public Function GetBodyCount() As Integer
            Return mBodies.Count
        End Function

        Public Function GetActiveBodyCount() As Integer
            Dim n As Integer = 0
            For Each body In mBodies.Values
                If Not body.Frozen Then n += 1
            Next
            Return n
        End Function

        Public Sub SetBodyPosition(ByVal iBody As Integer, ByVal x As Single, ByVal y As Single, ByVal z As Single)
            B(iBody).Pos = New TV_3DVECTOR(x, y, z)
        End Sub

        Public Function GetBodyPosition(ByVal iBody As Integer) As TV_3DVECTOR
            Return B(iBody).Pos
        End Function

        ' Euler angles (x = pitch, y = yaw, z = roll) in engine angle units.
        Public Sub SetBodyRotation(ByVal iBody As Integer, ByVal x As Single, ByVal y As Single, ByVal z As Single)
            B(iBody).Rot = M3.YawPitchRoll(M3.Rad(y), M3.Rad(x), M3.Rad(z))
        End Sub

        Public Function GetBodyRotation(ByVal iBody As Integer) As TV_3DVECTOR
            Return M3.Euler(B(iBody).Rot)
        End Function

        Public Sub SetBodyQuaternion(ByVal iBody As Integer, ByVal q As TV_3DQUATERNION)
            B(iBody).Rot = M3.QuatToMat(q)
        End Sub

        Public Function GetBodyQuaternion(ByVal iBody As Integer) As TV_3DQUATERNION
            Return M3.MatToQuat(B(iBody).Rot)
        End Function

        Public Sub SetBodyMatrix(ByVal iBody As Integer, ByVal m As TV_3DMATRIX)
            Dim body = B(iBody)
            body.Rot = M3.RotOnly(m)
            body.Pos = New TV_3DVECTOR(m.m41, m.m42, m.m43)
        End Sub

        Public Function GetBodyMatrix(ByVal iBody As Integer) As TV_3DMATRIX
            Dim body = B(iBody), m = body.Rot
            m.m41 = body.Pos.x : m.m42 = body.Pos.y : m.m43 = body.Pos.z
            Return m
        End Function

        Public Sub SetBodyLinearVelocity(ByVal iBody As Integer, ByVal v As TV_3DVECTOR)
            B(iBody).Lin = v : B(iBody).Frozen = False
        End Sub

        Public Function GetBodyLinearVelocity(ByVal iBody As Integer) As TV_3DVECTOR
            Return B(iBody).Lin
        End Function

        Public Sub SetBodyAngularVelocity(ByVal iBody As Integer, ByVal v As TV_3DVECTOR)
            B(iBody).Ang = v : B(iBody).Frozen = False
        End Sub

        Public Function GetBodyAngularVelocity(ByVal iBody As Integer) As TV_3DVECTOR
            Return B(iBody).Ang
        End Function

        ' Changes the linear velocity by impulse / mass.
        Public Sub AddImpulse(ByVal iBody As Integer, ByVal vImpulse As TV_3DVECTOR, Optional ByVal vPoint As TV_3DVECTOR = Nothing)
            Dim body = B(iBody)
            If body.Mass > 0 Then body.Lin += vImpulse / body.Mass : body.Frozen = False
        End Sub

        Public Sub SetAutoFreeze(ByVal iBody As Integer, ByVal bEnable As Boolean)
            B(iBody).AutoFreeze = bEnable
        End Sub

        Public Sub SetDamping(ByVal iBody As Integer, ByVal fLinear As Single, ByVal vAngular As TV_3DVECTOR)
            B(iBody).LinDamp = fLinear : B(iBody).AngDamp = vAngular
        End Sub

        Public Sub SetBodyMaterialGroup(ByVal iBody As Integer, ByVal iGroup As Integer)
            B(iBody).Group = iGroup
        End Sub

        ' One explicit Euler step of fTime seconds; angular velocity is in radians per second about world axes.
        Public Sub Simulate(ByVal fTime As Single)
            For Each body In mBodies.Values
                If body.Frozen OrElse body.Mass <= 0 Then Continue For
                body.Lin = (body.Lin + mGravity * fTime) * Math.Max(0, 1 - body.LinDamp * fTime)
                body.Ang = M3.Vec(body.Ang.x * Math.Max(0, 1 - body.AngDamp.x * fTime), body.Ang.y * Math.Max(0, 1 - body.AngDamp.y * fTime), body.Ang.z * Math.Max(0, 1 - body.AngDamp.z * fTime))
                body.Pos += body.Lin * fTime
                Dim w As Single = CSng(Math.Sqrt(M3.Dot(body.Ang, body.Ang)))
                If w > 0 Then body.Rot = M3.Mul(body.Rot, M3.RotAxis(body.Ang, w * fTime))
                If body.AutoFreeze AndAlso M3.Dot(body.Lin, body.Lin) + w * w < 0.0001 Then body.Frozen = True
            Next
        End Sub

        Public Function PollEvents() As Integer
            Return 0
        End Function

        Public Function GetEventCollisionDesc(ByVal iEvent As Integer) As TV_EVENT_PHYSICSCOLLISION
            Return New TV_EVENT_PHYSICSCOLLISION
        End Function
    End Class

End Namespace
