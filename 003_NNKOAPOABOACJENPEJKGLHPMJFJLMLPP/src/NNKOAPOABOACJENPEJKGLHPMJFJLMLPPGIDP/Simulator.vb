' Fires a shot from a followed object toward a target and aims the camera along that line, and
' turns user input into camera orbit, zoom, pan and offset changes. Shoot stores FollowedObject,
' AimMatrix and StopFollowing, which CamRefSet later combines with MatFollowObject to set the
' camera rotation. The move and offset methods read the camera's basis vectors, normalise them,
' scale each by one requested amount and add the results. Several entry points return early
' depending on a TextTable flag. The hover functions report on the object at HoverIndex.
Imports MTV3D65
Imports System.Math
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Simulator
    Sub Shoot(ByVal a As Integer, ByVal II As Integer)
        ' Returns before touching any state while flag 1128 is set, so the previous target and
        ' shot stay in effect.
        If TextTable.Instance.GetFlag(1128) = True Then Exit Sub
        Shooting = False
        StopFollowing = True
        FollowedObject = a
        WhatWeWant = II

        Dim targetRadius As Double
        Dim zdir As VectorMath.Vector
        Dim aimDir As VectorMath.Vector = (Objects(WhatWeWant).Position - Objects(FollowedObject).Position).Normalized()
        Hud.SetArrow(TextTable.Instance.GetText(94006), Objects(FollowedObject).Position, aimDir * 1737530.0, ColorHelper.RGBA(1, 0, 0, 1))
        LaserEffect.Reset()
        LaserEffect.Start()
        LaserEffect.SetLifetime(5)
        ' AimMatrix turns the -Y axis onto aimDir, and CamRefSet applies it while StopFollowing is
        ' True.
        AimMatrix = RotationBetween(MakeVector(0, -1, 0), aimDir.ToTV())
        zdir = New VectorMath.Vector(1.0, 0.0, 0.0)
        ' X is perpendicular to -Y, and a rotation keeps angles, so zdir comes out perpendicular
        ' to aimDir.
        zdir = TransformVector(zdir, AimMatrix)
        Hud.SetArrow(TextTable.Instance.GetText(94040), Objects(FollowedObject).Position, zdir * 1737530.0, ColorHelper.RGBA(1, 0, 1, 1))
        targetRadius = Objects(WhatWeWant).Radius
        ' A zero radius is replaced so the fire point still sits off the shooter: radius 0 puts it
        ' 1000 units along zdir.
        If targetRadius = 0 Then targetRadius = 1000
        LastShot = ShotManager.Instance.Fire(WhatWeWant, Objects(FollowedObject).Position + zdir * targetRadius)
        ' Measured from the target to the same offset fire point, not to the shooter's own
        ' position.
        ShotDistance = VectorMath.Vector.Distance(Objects(WhatWeWant).Position, Objects(FollowedObject).Position + zdir * targetRadius)
    End Sub

    ReadOnly Property TargetVec() As VectorMath.Vector
        Get
            Dim AAA, BBB, CCC As TV_3DVECTOR
            Cam.GetBasisVectors(AAA, BBB, CCC)
            MathLib.TVVec3Normalize(AAA, AAA)
            Dim RET As New VectorMath.Vector(AAA)
            Return RET
        End Get
    End Property

    ReadOnly Property VecRight() As VectorMath.Vector
        Get
            Dim AAA, BBB, CCC As TV_3DVECTOR
            Cam.GetBasisVectors(AAA, BBB, CCC)
            ' Dropping the vertical part before normalising keeps the right vector horizontal.
            CCC.y = 0
            MathLib.TVVec3Normalize(CCC, CCC)
            Dim RET As New VectorMath.Vector(CCC)
            Return RET
        End Get
    End Property

    Public Sub CamRefSet()
        If StopFollowing = True Then
            ' Matrix products depend on order, so swapping MatFollowObject and AimMatrix would
            ' give a different rotation.
            Dim Matrix As TV_3DMATRIX = MatrixMultiply(MatFollowObject, AimMatrix)
            Cam.SetRotationMatrix(Matrix)
        End If
    End Sub
    Sub CamCHRot(ByVal a As Double, ByVal B As Double, ByVal C As Double, ByVal d As Double)

        ' Scales all three amounts by d before calling the three-argument overload: (2, 0, 1, 0.5)
        ' becomes (1, 0, 0.5).
        CamCHRot(a * d, B * d, C * d)
    End Sub
    Sub CamCHMove(ByVal LatMove As Double, ByVal HiMove As Double, ByVal BackFor As Double, Optional ByVal HonorRot As Boolean = False)

        Dim AAA, BBB, FinalVector, CCC As TV_3DVECTOR
        ' Movement needs flag 1136 to be set, the opposite test from Shoot's flag.
        If TextTable.Instance.GetFlag(1136) = False Then Exit Sub
        Cam.GetBasisVectors(AAA, BBB, CCC)

        MathLib.TVVec3Normalize(AAA, AAA)
        MathLib.TVVec3Normalize(BBB, BBB)
        MathLib.TVVec3Normalize(CCC, CCC)


        ' BackFor moves along the first basis vector, LatMove along the third and HiMove along the
        ' second.
        MathLib.TVVec3Scale(AAA, AAA, BackFor)
        MathLib.TVVec3Scale(CCC, CCC, LatMove)
        MathLib.TVVec3Scale(BBB, BBB, HiMove)
        FinalVector = AAA
        MathLib.TVVec3Add(FinalVector, FinalVector, CCC)
        MathLib.TVVec3Add(FinalVector, FinalVector, BBB)

        Dim nudge As TV_3DVECTOR = Cam.GetPosition
        ' The displacement is added to the current position, so every call moves the camera
        ' relative to where it is.
        MathLib.TVVec3Add(nudge, FinalVector, nudge)
        Cam.SetPosition(nudge.x, nudge.y, nudge.z)
    End Sub


    Sub CamCHRot(ByVal LatSeperation As Double, ByVal HiSeperation As Double, ByVal BackFor As Double)
        Dim Offset As VectorMath.Vector
        If TextTable.Instance.GetFlag(1140) = False Then

            Exit Sub
        End If

        Dim AAA, BBB, FinalVector, CCC As TV_3DVECTOR
        Cam.GetBasisVectors(AAA, BBB, CCC)
        MathLib.TVVec3Normalize(AAA, AAA)
        MathLib.TVVec3Normalize(BBB, BBB)
        MathLib.TVVec3Normalize(CCC, CCC)
        MathLib.TVVec3Scale(AAA, AAA, BackFor)
        MathLib.TVVec3Scale(CCC, CCC, LatSeperation)
        MathLib.TVVec3Scale(BBB, BBB, HiSeperation)
        FinalVector = AAA
        MathLib.TVVec3Add(FinalVector, FinalVector, CCC)
        MathLib.TVVec3Add(FinalVector, FinalVector, BBB)
        ' Builds the same sum as CamCHMove but adds it to CamOffset instead of moving the camera.
        Offset.SetFrom(FinalVector)
        CamOffset.Nudge(Offset)
    End Sub

    Private Sub ZoomBy(ByVal factor As Double)
        If CamType = CameraMode.Chase Then
            ' The nudge is proportional to the current value: factor -0.25 on a value of 400
            ' nudges by -100.
            ChaseZoom.Nudge(ChaseZoom.GetValue() * factor)
        Else
            Zoom.Nudge(Zoom.GetValue() * factor)
        End If
    End Sub

    Sub CamCHSet(ByVal x As Single, ByVal y As Single)
        ViewYaw = x
        ViewPitch.SetValue(y)
    End Sub

    Sub CamRotate(ByVal a As Single, ByVal b As Single)
        OrbitYaw.Nudge(a)
        OrbitPitch.Nudge(-b)
    End Sub

    Sub CamRotate(ByVal a As Single, ByVal b As Single, ByVal c As Single, Optional ByVal CameraOnly As Boolean = False)
        If TextTable.Instance.GetFlag(1144) = False Then Exit Sub
        ' All-zero input returns before any orbit or zoom change.
        If a = 0 And b = 0 And c = 0 Then Exit Sub
        Dim wheel As Single = 0.4
        Dim RadiusGlide As Single
        Dim MinimumWheelFactor As Single = 0.01
        If Abs(a) > 30 Then a = 30 * Sign(a)
        If Abs(b) > 30 Then b = 30 * Sign(b)
        ' Gain grows with input size: a = 30, b = 0 gives factor 30 × 0.4 + 0.01 = 12.01, so a
        ' becomes 360.3 and the yaw nudge is 24.02.
        RadiusGlide = Sqrt((a ^ 2) + (b ^ 2))
        a = a * (RadiusGlide * wheel + MinimumWheelFactor)
        b = b * (RadiusGlide * wheel + MinimumWheelFactor)
        OrbitYaw.Nudge(a / 15)
        OrbitPitch.Nudge(-b / 15)
        ' Only the sign of c counts; CameraOnly picks the smaller tenth steps instead of a quarter
        ' in or a half out.
        Select Case c
            Case Is > 0
                If CameraOnly = True Then
                    ZoomBy(-0.1)
                Else
                    ZoomBy(-1 / 4)
                End If
            Case Is < 0
                If CameraOnly = True Then
                    ZoomBy(1 / 10)
                Else
                    ZoomBy(1 / 2)
                End If
        End Select
    End Sub

    Sub ZoomTo()
        ' Zooms to 25 radii, so radius 100 gives 2500; with no followed object it shows a message
        ' instead.
        If FollowedObject > 0 Then
            Zoom.AnimateTo(Objects(FollowedObject).Radius * 25)
        Else
            Hud.ShowMessage(TextTable.Instance.GetText(94330), False)
        End If
    End Sub

    Sub ZoomTo(ByVal distance As Double)
        Zoom.AnimateTo(distance)
    End Sub

    Sub LookAt(ByVal position As VectorMath.Vector, ByVal target As VectorMath.Vector)
        CamType = CameraMode.Fixed
        FixedCamPosition.MoveTo(position)
        FixedCamTarget.MoveTo(target)
    End Sub

    Sub SetCamera(ByVal distance As Double, ByVal yaw As String, ByVal pitch As String, ByVal fov As String)
        ' A non-positive distance or an empty string leaves that setting unchanged; CDbl and CSng
        ' throw on text that is not numeric.
        If distance > 0 Then
            Zoom.SetValue(distance)
        End If
        If yaw <> "" Then
            OrbitYaw.SetValue(CDbl(yaw))
        End If
        If pitch <> "" Then
            OrbitPitch.SetValue(CDbl(pitch))
        End If
        If fov <> "" Then
            CamFov = CSng(fov)
        End If
    End Sub

    Function HoverDescription() As String
        If ObjectTable.Contains(HoverIndex) Then
            ' Markers yield Nothing, the same as an index that is missing from ObjectTable.
            If Objects(HoverIndex).Type <> SpaceObject.Kind.Marker Then
                Return Objects(HoverIndex).Description
            End If
            Return Nothing
        End If
        Return Nothing
    End Function

    Function HoverName() As String
        If ObjectTable.Contains(HoverIndex) Then
            Return Objects(HoverIndex).Name
        End If
        ' Index -2 has its own label; any other missing index returns an empty string rather than
        ' Nothing.
        If HoverIndex = -2 Then
            Return TextTable.Instance.GetText(94402)
        End If
        Return ""
    End Function

    Function HoverText() As String
        Return TextTable.Instance.GetText(94418) & HoverDetails() & TextTable.Instance.GetText(94460)
    End Function

End Class
End Namespace
