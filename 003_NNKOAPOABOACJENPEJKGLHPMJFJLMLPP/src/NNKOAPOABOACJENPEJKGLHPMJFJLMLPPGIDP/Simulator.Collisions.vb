' Runs the simulator's per-step upkeep and merges colliding bodies, along with helpers for
' universes, body groups and the body selected in the UI. Update refreshes bodies, particles and
' trails and posts counts to Stats. HandleCollisions walks the pair list and folds the lighter
' body of each active pair into the heavier one, then deactivates it. Both depend on flags looked
' up in Protection.StringTable, and SelectUniverse writes the offsets held in OFFICG_X and
' OFFICG_Y.
Imports Maths

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Simulator

#Region " globals "
    ''' <summary>
    ''' Collision candidates, read from index 1 up to pairCount; each entry names two indices into
    ''' Bodies.
    ''' </summary>
    Private pairs As BodyPair()
    Private pairCount As Integer
    ''' <summary>
    ''' When set, Update calls Update on every body before the stats are recorded.
    ''' </summary>
    Private refreshBodies As Boolean
    Public OFFICG_X As Double
    Public OFFICG_Y As Double
#End Region

#Region " collision & physics "

    Public Sub Update()
        ' The whole refresh runs only when this table flag is enabled; otherwise the step does
        ' nothing.
        If Protection.StringTable.IsEnabled(1976) Then
            Dim i As Integer

            If refreshBodies Then
                For i = 1 To BodyCount()
                    Bodies(i).Update()
                Next
            End If

            Stats.AddLine(Protection.StringTable.GetText(126618), BodyCount(), "", True, 1)
            Stats.AddLine(Protection.StringTable.GetText(126640), Engine.Meshes.MeshCount(), "", False, 1)
            Stats.AddLine(Protection.StringTable.GetText(126674), Engine.Particles.ParticleCount(), "", True, 1)

            ' Particles are cleared rather than paused while hidden.
            If DisplaySettings.ParticlesHidden() Then
                Engine.Particles.Clear()
            Else
                Engine.Particles.Update()
            End If

            Stats.AddLine(Protection.StringTable.GetText(126702), TrailCount(), "", True, 1)

            For i = 1 To TrailCount()
                Trails(i).Refresh()
            Next
        End If
    End Sub

    Public Sub HandleCollisions()
        ' Collisions are skipped entirely when this flag is enabled, which is the opposite sense
        ' from the check in Update.
        If Protection.StringTable.IsEnabled(1980) Then
            Exit Sub
        End If

        Dim i As Integer

        For i = 1 To pairCount

            Dim a, b As Integer

            a = pairs(i).BodyA
            b = pairs(i).BodyB

            'first check both bodies are active
            If Bodies(a).Active And Bodies(b).Active Then

                ' Swap so that a is the body with the larger absolute mass; a survives the merge
                ' and b is absorbed.
                If Math.Abs(Bodies(a).Mass) < Math.Abs(Bodies(b).Mass) Then
                    Helpers.Swap(a, b)
                End If

                If Bodies(a).Name = Protection.StringTable.GetText(126720) AndAlso Bodies(b).Name = Protection.StringTable.GetText(126730) Then
                    AchievementTracker.Award(Achievements.AchievementId.SpecialCollision, Achievements.AchievementTier.Standard)
                End If

                Dim Vector_Between_Bodies As Vector3D
                Dim vBetween_body_and_other As Vector3D

                Dim Angle_Between As Single
                Dim Unit_vector_Between_Bodies As Double
                Dim Relative_Vel_Between_Bodies As Double
                Dim Central_Force_Between_Bodies As Double
                Dim Total_Mass As Double

                Vector_Between_Bodies = DirectionBetween(Bodies(a).Position, Bodies(b).Position, Bodies(a).Orientation)
                vBetween_body_and_other = (Bodies(b).Position - Bodies(a).Position).Normalize()

                With Bodies(b).Velocity.Normalize()
                    Angle_Between = CSng(ACosDegrees(.Dot(vBetween_body_and_other)))
                    If Angle_Between < 90 Then
                        ' Weights the relative speed by direction: 0 at 90 degrees, rising to 1 at
                        ' 0 degrees and likewise at 180, so a sideways approach counts least.
                        Unit_vector_Between_Bodies = MapRange(Angle_Between, 90, 0, 0, 1)
                    Else
                        Unit_vector_Between_Bodies = MapRange(Angle_Between, 90, 180, 0, 1)
                    End If
                    Relative_Vel_Between_Bodies = (Bodies(b).Velocity - Bodies(a).Velocity).Length() * Unit_vector_Between_Bodies

                    ' Squared weighted speed is divided by the sum of inverse masses; for two
                    ' bodies of mass 2 that sum is 1, so the force equals the squared speed.
                    Central_Force_Between_Bodies = (Relative_Vel_Between_Bodies * Relative_Vel_Between_Bodies / (1 / Bodies(a).Mass + 1 / Bodies(b).Mass))
                    Total_Mass = Bodies(a).Mass + Bodies(b).Mass
                    If CollisionOptions.ShowCollisionEffects Or CollisionOptions.PlayCollisionSounds Then
                        Call CreateCollisionEffect(Relative_Vel_Between_Bodies, Vector_Between_Bodies, Central_Force_Between_Bodies, a, b, False)
                    End If

                    If Total_Mass <> 0 Then

                        ' Combined momentum over total mass gives the merged velocity; a's change
                        ' toward it is stored rather than set directly.
                        Bodies(a).VelocityChange = (Bodies(a).Momentum() + Bodies(b).Momentum()) / Total_Mass - Bodies(a).Velocity
                        If Math.Abs(Bodies(a).Mass) > 0 And Math.Abs(Bodies(b).Mass) > 0 Then 'this line to possibly avoid error!
                            ' Density uses the summed masses over the summed volumes, worked out
                            ' before the masses are merged.
                            Bodies(a).Density = UnitConversion.ToDensityUnits((Bodies(a).Mass + Bodies(b).Mass) * 5.9736E+24 / (Bodies(a).Volume() + Bodies(b).Volume()))
                        End If
                        Bodies(a).Mass += Bodies(b).Mass
                        ' b's mass is zeroed so it is not counted twice.
                        Bodies(b).Mass = 0
                    End If
                    Bodies(a).MarkChanged()
                    Bodies(a).UpdateRadius()
                    ' Deactivating b makes the Active check skip any later pair that includes it
                    ' during this step.
                    Bodies(b).Deactivate()
                End With
            End If
        Next
    End Sub

    Public Function CountEnabledUniverses() As Integer
        Dim N, i As Integer
        ' Counting starts at 1, so an element at index 0 is never counted.
        For i = 1 To Universes.GetUpperBound(0)
            If Universes(i).Enabled Then N += 1
        Next
        Return N
    End Function

    Public Function UniverseUpperBound() As Integer
        Return Universes.GetUpperBound(0)
    End Function

    Public Function EnabledUniverseCount() As Integer
        Dim N, i As Integer
        For i = 1 To UniverseUpperBound()
            If Universes(i).Enabled Then N += 1
        Next
        Return N
    End Function

    Public Sub ResetBodyGroups()
        Dim i As Integer
        For i = 1 To BodyCount()
            ' Only enabled bodies with a group are cleared; disabled bodies keep their group
            ' index.
            If Bodies(i).Enabled = True Then
                If Bodies(i).GroupIndex() > -1 Then
                    Bodies(i).SetGroupIndex(-1)
                End If
            End If
        Next
    End Sub

    Public Sub AddFragment()
        If IsValidBody(MainUi.BodyList.SelectedIndex()) Then
            Dim TmpU As Integer
            TmpU = MainUi.BodyList.SelectedIndex()

            ' The fragment takes 1/200 of the selected body's mass along with its density, so a
            ' mass of 1000 gives 5. The source body's mass is left unchanged.
            AddBody(New Globals.BodyTemplate(0, Bodies(TmpU).Mass / 200, Bodies(TmpU).Density, 0, CStr(0)), True, False, False)
        End If
    End Sub

    Public Sub DeleteSelected()
        'remove selected universe
        If IsValidBody(MainUi.BodyList.SelectedIndex()) Then
            MainUi.ShowStatus("Delete universe")
            Dim TmpU As Integer
            TmpU = MainUi.BodyList.SelectedIndex()

            ' Removes the particle emitter at the selected list index.
            Engine.Particles.Emitters().RemoveEmitter(MainUi.BodyList.SelectedIndex())
        Else
            MainUi.ShowStatus("No universes to delete")
        End If

    End Sub

    Public Sub SelectUniverse(ByVal i As Integer)
        ' Switches the active simulation and copies this universe's offsets into the public
        ' fields.
        SimController.SetActiveSimulation(Universes(i).SimulationId)
        OFFICG_X = Universes(i).OffsetX
        OFFICG_Y = Universes(i).OffsetY
    End Sub

#End Region

End Class
End Namespace
