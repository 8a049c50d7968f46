' Creates, places and removes simulated bodies and adjusts their motion. AddBody fills a newly
' allocated body slot from a creation template and names and classifies it. It then places the
' body either in a circular orbit just outside the last body in the engine list, or along a camera
' ray, and creates a black-hole record when the body is of that kind. BiasAsteroidVelocity and
' ScaleSimulationSpeed rewrite the velocities of existing bodies. ClearExplosions and ClearBodies
' destroy live objects and shrink the shared arrays back to a single slot.
Imports MTV3D65
Imports Geometry

Namespace GameManager

    Partial Public Class Universe

        ''' <summary>
        ''' Returns the new body's index k. IsRing takes precedence over FromCenter. Deactivate
        ''' discards whatever either branch computed and leaves the body at the origin at rest.
        ''' </summary>
        Public Function AddBody(ByVal Component As Globals.BodyCreationComponent, Optional ByVal IsRing As Boolean = False, Optional ByVal FromCenter As Boolean = False, Optional ByVal Deactivate As Boolean = False) As Integer
            Dim oldbody As Integer = Engine.BodyList.GetLastIndex()
            Dim k As Integer = Phy.Bodies.GetNewObject()
            Dim bias As Vector3
            Dim velocityvector As Vector3
            Dim oldbodydist As Double
            Dim StoMs As Double
            Dim direction As Vector3
            Dim blackHole As BlackholeRecord

            With Component

                Body(k).Mass = .Mass
                Body(k).Density = .Density
                Body(k).Radius = .Radius
                Body(k).ObjectClass = .ObjectClass
                ' DefaultClass keeps the template class as given, so an empty template class stays
                ' empty here even though ObjectClass is filled from the mass bands below.
                Body(k).DefaultClass = .ObjectClass

                If .Name <> "" Then
                    ' A duplicate name gets a language-pack separator and the slot index appended,
                    ' so a second body named Moon in slot 7 ends in 7. An empty template name
                    ' leaves Name unassigned.
                    If GetSimilarNameCount(.Name) > 0 Then
                        Body(k).Name = .Name & LanguageManager.DefaultPack.Value(122592) & k.ToString
                    Else
                        Body(k).Name = .Name
                    End If
                End If
                Body(k).ColorFor3D()

                ' Without an explicit class, the mass picks a band. Below 1 stays unclassified,
                ' and the bounds 17.1, about 317.83 and about 29526.57 select one of four labels.
                ' A mass of 100, for example, gets the second label.
                If .ObjectClass = "" Then
                    Dim mass As Double = .Mass
                    If mass < 1 Then
                        Body(k).ObjectClass = ""
                    ElseIf mass < 17.1 Then
                        Body(k).ObjectClass = LanguageManager.DefaultPack.Value(122598)
                    ElseIf mass < 317.8317932235168 Then
                        Body(k).ObjectClass = LanguageManager.DefaultPack.Value(122612)
                    ElseIf mass < 29526.57359046471 Then
                        Body(k).ObjectClass = LanguageManager.DefaultPack.Value(122630)
                    Else
                        Body(k).ObjectClass = LanguageManager.DefaultPack.Value(122648)
                    End If
                End If

                If IsRing Then
                    ' The distance is the parent radius plus 1.01 times the new radius, so radii
                    ' 10 and 2 give 12.02 along +X from the parent's centre. This relies on
                    ' Body(k).Radius being set above.
                    oldbodydist = Body(oldbody).Radius + Body(k).Radius * 1.01

                    bias.X = Body(oldbody).Position.X + oldbodydist
                    bias.Y = Body(oldbody).Position.Y
                    bias.Z = Body(oldbody).Position.Z

                    StoMs = OrbitalVelocity(Body(oldbody).Mass, oldbodydist)
                    ' The velocity is perpendicular to the parent-to-body offset, at orbital speed
                    ' for that mass and distance. The parent's velocity is then added so the orbit
                    ' travels with it.
                    velocityvector = (bias - Body(oldbody).Position).NormalPerpendicular().Times(StoMs)
                    velocityvector += Body(oldbody).Velocity 'add planets velocity
                Else
                    ' The start point is the camera plus the placer offset. It is moved along the
                    ' ray through the screen centre or the cursor by Placement's distance for this
                    ' slot, and the launch speed follows the same ray.
                    bias = ActiveCamera.Position + Placer.Offset
                    If FromCenter Then
                        direction = ActiveCamera.ScreenToWorldDirection(Engine.GetViewportWidth() / 2, MainForm.ViewHeight() / 2)
                    Else
                        direction = ActiveCamera.ScreenToWorldDirection(InputManager.Mouse.Location.x, InputManager.Mouse.Location.y)
                    End If
                    bias += direction.Times(Placement.GetDistance(k))
                    velocityvector = direction.Times(.Speed)
                    ' The target's velocity is added only when the template asks for relative
                    ' motion and the lock names a valid body.
                    If .RelativeToTarget And IsValidBody(ActiveCamera.LockID()) Then
                        velocityvector += Body(ActiveCamera.LockID()).Velocity
                    End If
                End If

                If Deactivate Then
                    bias = Vector3.Zero()
                    velocityvector = Vector3.Zero()
                End If

                Body(k).Position = bias
                Body(k).Velocity = velocityvector

                Tool.Mode = Globals.PlaceMode.None
                Tool.NeedsRefresh = True
                Body(k).UpdateProperties(Nothing)

                If Body(k).Type = SpaceBody.BodyKind.BlackHole Then
                    blackHole = Phy.BlackHoles.Create()
                    blackHole.AddConnectionOrUpdate(k, Body(k).HorizonRadius, 3000)
                End If

            End With
            Return k

        End Function

        ''' <summary>
        ''' Points a body's velocity along the direction under the mouse cursor
        ''' </summary>
        ''' <param name="p"></param>
        ''' <remarks></remarks>
        Public Sub BiasAsteroidVelocity(ByVal p As Integer)
            Dim direction As Vector3 = ActiveCamera.ScreenToWorldDirection(InputManager.Mouse.Location.x, InputManager.Mouse.Location.y)
            Dim velocity As Vector3 = direction.Times(Placer.Template.Speed)

            ' Unlike AddBody, no relative-motion flag is checked here; a valid lock alone adds the
            ' target's velocity.
            If IsValidBody(ActiveCamera.LockID()) Then
                velocity += Body(ActiveCamera.LockID()).Velocity
            End If

            Body(p).Velocity = velocity
        End Sub

        Public Function RandomPointAround(ByVal center As Vector3, ByVal minRadius As Double, ByVal maxRadius As Double, ByVal height As Double) As Vector3
            ' Rnd() scaled by 360 gives an angle from 0 up to 360, and the height is drawn between
            ' 0 and height.
            Return PlaceAtAngle(center, RandomBetween(minRadius, maxRadius), Rnd() * 360, RandomDouble(0, height))
        End Function

        ''' <summary>
        ''' Scales the linear and angular velocities of all physical bodies by the ratio of the two speeds
        ''' </summary>
        ''' <param name="newSpeed"></param>
        ''' <param name="oldSpeed"></param>
        ''' <remarks></remarks>
        Public Sub ScaleSimulationSpeed(ByVal newSpeed As Double, ByVal oldSpeed As Double)
            Dim angular As TV_3DVECTOR
            ' For example, new 2 over old 0.5 gives a factor of 4, narrowed to Single for the
            ' engine's vector scaling.
            Dim factor As Single = CSng(newSpeed / oldSpeed)

            ' Indices start at 1. Bodies without physics are skipped and keep their velocities.
            For i As Integer = 1 To BodyCount()
                Dim linear As TV_3DVECTOR
                If Body(i).HasPhysics() Then
                    Body(i).WakeUp()
                    angular = PhysicsEngine.GetBodyAngularVelocity(Body(i).PhysicsID())
                    MathLibrary.TVVec3Scale(angular, angular, factor)
                    PhysicsEngine.SetBodyAngularVelocity(Body(i).PhysicsID(), angular)
                    linear = PhysicsEngine.GetBodyLinearVelocity(Body(i).PhysicsID())
                    MathLibrary.TVVec3Scale(linear, linear, factor)
                    PhysicsEngine.SetBodyLinearVelocity(Body(i).PhysicsID(), linear)
                End If
            Next
        End Sub

        Public Sub ClearExplosions()
            If Explosions IsNot Nothing Then
                ' Only active explosions are destroyed, yet the array is reset even when it was
                ' Nothing.
                For i As Integer = 1 To ExplosionCount()
                    If Explosions(i).IsActive() Then
                        Explosions(i).Destroy()
                    End If
                Next
            End If
            ReDim Explosions(0)
        End Sub

        Public Sub ClearBodies()
            If Body IsNot Nothing Then
                ' Every body is destroyed first; the collision list, trail meshes, placed count
                ' and body list are then cleared alongside the arrays.
                For i As Integer = 1 To BodyCount()
                    Body(i).Destroy()
                Next
            End If
            ReDim Body(0)
            ReDim BodyMeshes(0)
            Phy.Collisions.Clear()
            ReDim TrailMeshes(0)
            Placer.PlacedCount = 0
            Engine.BodyList.Clear()
        End Sub

    End Class

End Namespace
