' Holds the state of a trajectory editor that works on two paths, Path1 and Path2, and draws them
' as sampled lines with boxes at their stored points. It also places scene marker objects at those
' points and runs a short step-by-step guide. Per-point edits go through a path number that
' GetPath resolves to a Trajectory. Close ends editing by restoring the camera, the simulation and
' two saved settings, and rebuilds markers when Core.Settings.ShowMarkers is set. The guide calls
' Close itself once its last step is passed.
Imports MTV3D65

Namespace UniverseSandbox

    Partial Public Class TrajectoryEditor
        ''' <summary>
        ''' Set to False by Close.
        ''' </summary>
        Public Active As Boolean
        ''' <summary>
        ''' Markers built from this path are tagged with PathNumber 1, and its SubPath's markers
        ''' with PathNumber 3.
        ''' </summary>
        Public Path1 As Trajectory
        Public Path2 As Trajectory
        Public SettingA As Boolean
        ''' <summary>
        ''' When True, CreateMarkers also makes markers for Path1.SubPath.
        ''' </summary>
        Public IncludeSubPath As Boolean
        ''' <summary>
        ''' When False, DrawPath still clears the highlight and label but draws nothing.
        ''' </summary>
        Public DrawPaths As Boolean
        Public ShowMarkers As Boolean
        Public SettingB As Boolean
        ''' <summary>
        ''' Checked before UseSpline, so interpolation wins when both are set, unless DrawPath is
        ''' called with usePathStates.
        ''' </summary>
        Public UseInterpolation As Boolean
        Public UseSpline As Boolean
        ''' <summary>
        ''' Overlay key removed and cleared at the start of each DrawPath call.
        ''' </summary>
        Public LabelName As String
        Public GuideActive As Boolean
        ''' <summary>
        ''' Values 1 to 4 are live guide steps. 5 ends the guide and 0 means no guide is running.
        ''' </summary>
        Public GuideStep As Integer
        Public GuideTimer As Integer
        ''' <summary>
        ''' Values copied back into SettingB and SettingA by Close.
        ''' </summary>
        Private SavedSettingB As Boolean
        Private SavedSettingA As Boolean

        ''' <summary>
        ''' Samples the path from startTime to endTime every stepSize. It draws a 2x2 box at each
        ''' sample that is in view and a 3D line from the previous sample, then a 10x10 box at each
        ''' stored point. For example, times 0 to 10 with step 2 give 6 samples and 5 segments.
        ''' </summary>
        Private Sub DrawPath(ByVal path As Trajectory, ByVal startTime As Single, ByVal endTime As Single, ByVal stepSize As Single, Optional ByVal colorMode As Integer = 0, Optional ByVal usePathStates As Boolean = False)
            Dim lineColor As TV_COLOR
            Dim lineAlpha As Single
            Dim previousState As Orbits.StateVector
            Dim currentState As Orbits.StateVector
            Dim previousPosition As TV_3DVECTOR
            Dim currentPosition As TV_3DVECTOR
            Dim time As Single
            Dim screenX As Single
            Dim screenY As Single
            Dim index As Integer
            Dim boxColor As Integer
            Dim pointX As Single
            Dim pointY As Single

            ' Everything, including the null check, runs only when IsEnabled returns True for this
            ' entry.
            If Protection.StringTable.IsEnabled(908) Then
                If path Is Nothing Then
                    Return
                End If
                path.SetHighlight(False)
                If LabelName IsNot Nothing Then
                    Core.Overlay.Remove(LabelName)
                End If
                LabelName = Nothing
                If Not DrawPaths Then
                    Return
                End If

                lineColor = New TV_COLOR(1.0F, 1.0F, 1.0F, 1.0F)
                lineAlpha = 1.0F
                ' Mode 0, or any value other than 1 or 2, keeps opaque white. Mode 1 gives
                ' half-alpha yellow and mode 2 half-alpha green.
                Select Case colorMode
                    Case 0
                    Case 1
                        lineColor = New TV_COLOR(1.0F, 1.0F, 0.0F, 0.5F)
                        lineAlpha = 0.5F
                    Case 2
                        lineColor = New TV_COLOR(0.0F, 1.0F, 0.0F, 0.5F)
                        lineAlpha = 0.5F
                End Select

                For time = startTime To endTime Step stepSize
                    ' On the first pass previousState holds no sampled value yet, which is why the
                    ' segment below is skipped when time equals startTime.
                    previousState = currentState
                    If UseInterpolation And Not usePathStates Then
                        currentState = path.InterpolatedState(time)
                    ElseIf UseSpline And Not usePathStates Then
                        currentState = path.SplineState(time, False)
                    Else
                        currentState = path.GetState(time)
                    End If
                    previousPosition = Core.Coords.ToRenderPosition(previousState)
                    currentPosition = Core.Coords.ToRenderPosition(currentState)
                    If Core.Camera.IsInView(currentPosition) Then
                        Core.TVMath.Project3DPointTo2D(currentPosition, screenX, screenY, False)
                        Core.Screen2D.Draw_Box(screenX - 1.0F, screenY - 1.0F, screenX + 1.0F, screenY + 1.0F, Core.Colors.PathPoint)
                    End If
                    If time <> startTime Then
                        Core.Screen2D.Draw_Line3D(previousPosition.x, previousPosition.y, previousPosition.z, currentPosition.x, currentPosition.y, currentPosition.z, Core.TVGlobals.RGBA(lineColor.r, lineColor.g, lineColor.b, lineAlpha))
                    End If
                Next

                ' Stored points are read by index, not by time, so they are marked even when they
                ' fall outside startTime to endTime.
                For index = 0 To path.PointCount() - 1
                    currentState = path.GetState(index)
                    currentPosition = Core.Coords.ToScenePosition(currentState)
                    If Core.Camera.IsInView(currentPosition) Then
                        Core.TVMath.Project3DPointTo2D(currentPosition, pointX, pointY, False)
                        If index = 0 Then
                            boxColor = Core.Colors.PathStart
                        Else
                            boxColor = Core.Colors.PathPoint
                        End If
                        ' Any positive colorMode replaces both the start and point colors with the
                        ' alternate pair.
                        If colorMode > 0 Then
                            If index = 0 Then
                                boxColor = Core.Colors.AltPathStart
                            Else
                                boxColor = Core.Colors.AltPathPoint
                            End If
                        End If
                        Core.Screen2D.Draw_Box(pointX - 5.0F, pointY - 5.0F, pointX + 5.0F, pointY + 5.0F, boxColor)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Restoring SettingB and SettingA here undoes whatever changes were made to them while the
        ''' editor was active.
        ''' </summary>
        Public Sub Close()
            Active = False
            Core.Camera.Restore()
            Core.Simulation.Restore()
            SettingB = SavedSettingB
            SettingA = SavedSettingA
            If Core.Settings.ShowMarkers Then
                CreateMarkers()
            End If
        End Sub

        ''' <summary>
        ''' Path numbers other than 1 and 2 return 0, the default Single value, without touching any
        ''' path.
        ''' </summary>
        Public Function GetPointTime(ByVal pathNumber As Integer, ByVal index As Integer) As Single
            Dim result As Single
            Dim path As Trajectory
            Select Case pathNumber
                Case 1
                    path = Path1
                Case 2
                    path = Path2
                Case Else
                    Return result
            End Select
            Return path.TimeAt(index)
        End Function

        Public Function GetPoint(ByVal pathNumber As Integer, ByVal index As Integer) As PathPoint
            Dim path As Trajectory = GetPath(pathNumber)
            Return path.GetPoint(index)
        End Function

        ''' <summary>
        ''' Scaling path 1 also scales GetPath(3), and scaling path 2 also scales GetPath(4), so
        ''' each pair stays at the same scale.
        ''' </summary>
        Public Sub SetScale(ByVal pathNumber As Integer, ByVal value As Single)
            Dim path As Trajectory = GetPath(pathNumber)
            path.SetScale(value)
            If pathNumber = 1 Then
                path = GetPath(3)
                path.SetScale(value)
            ElseIf pathNumber = 2 Then
                path = GetPath(4)
                path.SetScale(value)
            End If
        End Sub

        ''' <summary>
        ''' flag is passed through unchanged to Trajectory.SetPointTime.
        ''' </summary>
        Public Sub SetPointTime(ByVal pathNumber As Integer, ByVal index As Integer, ByVal value As Single, Optional ByVal flag As Boolean = False)
            Dim path As Trajectory = GetPath(pathNumber)
            path.SetPointTime(index, value, flag)
        End Sub

        Public Sub SetPointState(ByVal pathNumber As Integer, ByVal index As Integer, ByVal state As Orbits.StateVector)
            Dim path As Trajectory = GetPath(pathNumber)
            ' Unlike GetPoint, SetPointTime and SetScale, this method ignores a path number for
            ' which GetPath gives Nothing.
            If path Is Nothing Then
                Return
            End If
            path.SetPointState(index, state)
        End Sub

        Public Sub RemoveMarkers()
            ' Object indices run from 1 to ObjectCount. Any object whose name starts with the
            ' prefix read from the string table is deleted.
            For i As Integer = 1 To Core.ObjectCount()
                If Core.Objects(i).Name.StartsWith(Protection.StringTable.GetString(86642)) Then
                    Core.Objects(i).Delete()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Each marker name is a prefix from the string table followed by the point's time. The tag
        ''' records the path number and point index, so a marker can be traced back to the point it
        ''' was made from.
        ''' </summary>
        Public Sub CreateMarkers()
            ' Nothing is created unless IsEnabled returns True for this entry.
            If Protection.StringTable.IsEnabled(912) Then
                Dim objectIndex As Integer
                Dim pointIndex1 As Integer
                Dim pointIndex2 As Integer
                Dim subPointIndex As Integer

                For pointIndex1 = 0 To Path1.PointCount() - 1
                    objectIndex = Core.MarkerFactory.CreateMarker(Protection.StringTable.GetString(86658) & Path1.TimeAt(pointIndex1))
                    Core.Objects(objectIndex).Position = Path1.GetState(pointIndex1)
                    Core.Objects(objectIndex).GetTag().PathNumber = 1
                    Core.Objects(objectIndex).GetTag().PointIndex = pointIndex1
                Next

                For pointIndex2 = 0 To Path2.PointCount() - 1
                    objectIndex = Core.MarkerFactory.CreateMarker(Protection.StringTable.GetString(86676) & Path2.TimeAt(pointIndex2))
                    Core.Objects(objectIndex).Position = Path2.GetState(pointIndex2)
                    Core.Objects(objectIndex).GetTag().PathNumber = 2
                    Core.Objects(objectIndex).GetTag().PointIndex = pointIndex2
                Next

                If IncludeSubPath Then
                    For subPointIndex = 0 To Path1.SubPath.PointCount() - 1
                        objectIndex = Core.MarkerFactory.CreateMarker(Protection.StringTable.GetString(86694) & Path1.SubPath.TimeAt(subPointIndex))
                        Core.Objects(objectIndex).Position = Path1.SubPath.GetState(subPointIndex)
                        Core.Objects(objectIndex).GetTag().PathNumber = 3
                        Core.Objects(objectIndex).GetTag().PointIndex = subPointIndex
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' The guide starts at step 4 with a timer of 40. Nothing in this class reads or decrements
        ''' the timer.
        ''' </summary>
        Public Sub StartGuide()
            GuideActive = True
            GuideStep = 4
            GuideTimer = 40
            ShowGuideStep()
        End Sub

        ''' <summary>
        ''' Each step moves on once progress passes its threshold: 100 for step 1, 85 for steps 2
        ''' and 4, and 70 for step 3. Steps advance 3 to 2, 2 to 4, and then 4 or 1 to 5.
        ''' </summary>
        Public Sub UpdateGuide(ByVal progress As Single)
            ' When IsEnabled returns True for this entry, the guide is frozen and nothing changes.
            If Protection.StringTable.IsEnabled(916) Then
            ElseIf GuideActive Then
                Dim advance As Boolean = False
                Select Case GuideStep
                    Case 1
                        If progress > 100.0F Then
                            advance = True
                        End If
                    Case 2
                        If progress > 85.0F Then
                            advance = True
                        End If
                    Case 3
                        If progress > 70.0F Then
                            advance = True
                        End If
                    Case 4
                        If progress > 85.0F Then
                            advance = True
                        End If
                End Select
                If advance Then
                    If GuideStep = 1 Then
                        GuideStep = 5
                    ElseIf GuideStep = 4 Then
                        GuideStep = 5
                    ElseIf GuideStep = 3 Then
                        GuideStep = 2
                    ElseIf GuideStep = 2 Then
                        GuideStep = 4
                    End If
                    ' Reaching step 5 turns the guide off, resets the step to 0 and closes the
                    ' editor. For example, starting at step 4, a progress of 90 ends it at once.
                    If GuideStep = 5 Then
                        GuideActive = False
                        GuideStep = 0
                        Close()
                        Return
                    End If
                    ShowGuideStep()
                End If
            End If
        End Sub
    End Class

End Namespace
