' Draws per-frame overlays for scene bodies: markers, the focus highlight, selection boxes with
' info, and orbit paths traced ahead by OrbitPredictor as fading 3D line segments. DrawMarkers and
' DrawOrbits choose which bodies to show from options, camera visibility and UI state such as
' hover, drag, pan and selection, then call the per-body drawing methods. All of them read shared
' state from Globals, where bodies are indexed from 1 to BodyCount. GetSectionCount, CenterOfMass
' and the two averages are numeric helpers over the same body list.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

Partial Public Class SceneRenderer

    Public Sub DrawMarkers()
        If ObfuscationRuntime.Helper.IsActive(2016) Then

            ' Bodies are numbered from 1, so the loop runs 1 to BodyCount inclusive; only drawable
            ' bodies whose render position lies inside the camera frustum get a marker.
            If Globals.Options.ShowAllMarkers Then
                For i = 1 To Globals.BodyCount()
                    If IsBodyDrawable(i) AndAlso Globals.Camera.Frustum.IsPointVisible(Globals.Bodies(i).RenderPosition()) Then
                        ' A failure in one marker is logged and the loop moves on, so one bad body
                        ' does not stop the others from being drawn.
                        Try
                            Call DrawMarker(i, 1.0F)
                        Catch ex As Exception
                            Globals.Log.Write(ObfuscationRuntime.Helper.DecodeString(127252) & ex.Message, False)
                        End Try
                    End If
                Next
            End If

            If Globals.Options.ShowFocusHighlight AndAlso IsBodyDrawable(Globals.Options.FocusBodyIndex) Then
                Call DrawHighlight(Globals.Options.FocusBodyIndex, 1.0F, False)
            End If

            ' A multi-selection draws a box and marker for each visible selected body; otherwise a
            ' positive SelectedIndex marks a single selection.
            If Globals.Ui.Selection.HasMultiple() Then
                For Each index In Globals.Ui.Selection.SelectedIndices()
                    If IsBodyValid(index) AndAlso Globals.Camera.IsVisible(Globals.Bodies(index).RenderPosition()) Then
                        Call DrawSelectionBox(index, 1.0F)
                        Call DrawMarker(index, 1.0F)
                    End If
                Next
            ElseIf Globals.Ui.Selection.SelectedIndex() > 0 Then
                Dim index As Integer = Globals.Ui.Selection.SelectedIndex()
                If IsBodyValid(index) Then
                    If Globals.Camera.IsVisible(Globals.Bodies(index).RenderPosition()) Then
                        Call DrawSelectionBox(index, 1.0F)
                        Call DrawMarker(index, 1.0F)
                    End If
                    ' The info overlay for a single selection is drawn even when the body is off
                    ' screen, unlike its box and marker.
                    Call Globals.Overlay.DrawInfo(index, 1.0F)
                End If
            End If
        End If
    End Sub

    Public Sub DrawOrbits()
        If Not ObfuscationRuntime.Helper.IsActive(2020) Then
            ' Static, so Prev keeps the last hovered index between calls; this lets the old body
            ' be unhighlighted once the hover moves to another body.
            Static Prev As Integer = 0
            If Not Globals.Display.IsHidden() Then
                If Globals.Options.ShowAllOrbits Then
                    For i = 1 To Globals.BodyCount()
                        Call DrawOrbit(i, 1.0F)
                    Next
                ElseIf Globals.Ui.IsHovering() Or
                    Globals.Ui.IsDragging Or
                    Globals.Ui.IsPanning Then
                    If IsBodyDrawable(Globals.Mouse.HoverIndex) Then
                        Call Globals.Overlay.Highlighter.Highlight(Globals.Mouse.HoverIndex)
                        If Prev <> Globals.Mouse.HoverIndex Then
                            Call Globals.Overlay.Highlighter.Unhighlight(Prev)
                            Prev = Globals.Mouse.HoverIndex
                        End If
                        Call DrawOrbit(Globals.Mouse.HoverIndex, 1.0F)
                        ' Besides the hovered body, every body whose ParentIndex is the hovered
                        ' index gets its orbit drawn too, unless child orbits are hidden.
                        Dim childCount As Integer = 0
                        For i = 1 To Globals.BodyCount()
                            If Not Globals.Scene.Options.ChildOrbitsHidden AndAlso Globals.Bodies(i).ParentIndex = Globals.Mouse.HoverIndex Then
                                Call DrawOrbit(i, 1.0F)
                                childCount = childCount + 1
                            End If
                        Next
                        ' The hint appears only when more than 10 child orbits were drawn and the
                        ' frame rate is below 10.
                        If childCount > 10 And Globals.Performance.FramesPerSecond() < 10.0F And Not Globals.Scene.Options.ChildOrbitsHidden Then
                            Call Globals.Ui.ShowHint(ObfuscationRuntime.Helper.DecodeString(127286))
                        End If
                    End If
                    ' The overlay is cleared after the hover branch whether or not a body was
                    ' drawable.
                    Call Globals.Overlay.Clear()
                ElseIf Globals.Ui.IsSelecting() Then
                    If Globals.Ui.Selection.ShowsOrbit() Then
                        Call DrawOrbit(Globals.Ui.Selection.SelectedIndex(), 1.0F)
                        Dim childCount As Integer = 0
                        For i = 1 To Globals.BodyCount()
                            If Not Globals.Scene.Options.ChildOrbitsHidden AndAlso Globals.Bodies(i).ParentIndex = Globals.Ui.Selection.SelectedIndex() Then
                                Call DrawOrbit(i, 1.0F)
                                childCount = childCount + 1
                            End If
                        Next
                        If childCount > 10 And Globals.Performance.FramesPerSecond() < 10.0F And Not Globals.Scene.Options.ChildOrbitsHidden Then
                            Call Globals.Ui.ShowHint(ObfuscationRuntime.Helper.DecodeString(127368))
                        End If
                    End If
                Else
                    Call Globals.Overlay.Clear()
                End If
            End If
        End If

    End Sub

    Public Sub DrawOrbit(ByVal index As Integer, Optional ByVal opacity As Single = 1.0F)

        If ObfuscationRuntime.Helper.IsActive(2024) Then

            Dim color As TV_COLOR = Globals.Bodies(index).Color
            ' Each orbit is drawn as 64 line segments, one per predictor step.
            Dim sections As Integer = 64

            If Globals.BodyManager.IsBodyValid(index) Then
                Dim vec As New OrbitPredictor(index)
                Dim vec2 As OrbitPredictor

                ' With relative orbits, a second predictor follows the reference body so that the
                ' path can be shown relative to it.
                If Globals.Options.RelativeOrbits Then
                    vec2 = New OrbitPredictor(Globals.Options.ReferenceBodyIndex)
                End If

                ' Position and velocity are saved here and written back after the loop, so the
                ' body ends with the values it had on entry.
                Dim v As VectorMath.Vector3D = Globals.Bodies(index).Position
                Dim m As VectorMath.Vector3D = Globals.Bodies(index).Velocity
                Dim VectorA As TV_3DVECTOR
                Dim VectorC As TV_3DVECTOR
                For i = 1 To sections

                    If Globals.Options.RelativeOrbits Then
                        vec.ComputeStep()
                        vec2.ComputeStep()

                        ' Both predictors advance by the smaller of their two step sizes, which
                        ' keeps them at the same simulated time before the positions are paired.
                        Dim minStep As Double = Math.Min(vec.TimeStep, vec2.TimeStep)
                        vec.Advance(minStep)
                        vec2.Advance(minStep)

                        VectorA = ToRenderVector(vec.PreviousPosition, vec2.PreviousPosition)
                        VectorC = ToRenderVector(vec.CurrentPosition, vec2.CurrentPosition)
                    Else
                        vec.Advance()
                        VectorA = ToRenderVector(vec.PreviousPosition)
                        VectorC = ToRenderVector(vec.CurrentPosition)
                    End If

                    ' Alpha fades along the path: with 64 sections, i = 1 gives 1 - 1/64 ≈ 0.984
                    ' times opacity, and i = 64 gives 0, so the far end is transparent.
                    Dim alpha As Single = CSng((1.0 - i / sections) * opacity)

                    Globals.Screen2D.Draw_Line3D(VectorA.x, VectorA.y, VectorA.z, VectorC.x, VectorC.y, VectorC.z,
                        Globals.TVGlobals.RGBA(color.r, color.g, color.b, alpha))
                Next
                Globals.Bodies(index).Position = v
                Globals.Bodies(index).Velocity = m
                Return

            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps the distance of value from the secondary body's mass, scaled by the primary mass, onto
    ''' a section count between 8 and 14.
    ''' </summary>
    Public Function GetSectionCount(ByVal value As Double) As Single
        Dim MinSections As Integer
        Dim MaxSections As Integer
        Dim primaryMass As Double
        Dim secondaryMass As Double

        If Not ObfuscationRuntime.Helper.IsActive(2028) Then
            MinSections = 8
            MaxSections = 14

            ' An index of -99 on either body means there is no pair to compare, and the method
            ' falls back to the minimum of 8.
            If Globals.Options.PrimaryBodyIndex = -99 Then
                Return MinSections
            End If

            If Globals.Options.SecondaryBodyIndex = -99 Then
                Return MinSections
            End If

            primaryMass = Globals.Bodies(Globals.Options.PrimaryBodyIndex).Mass
            secondaryMass = Globals.Bodies(Globals.Options.SecondaryBodyIndex).Mass
        End If

        ' Example: secondaryMass 2, value 1 and primaryMass 4 give param 0.25, then Int(0.25 × 6 +
        ' 8) = Int(9.5) = 9; a ratio of 2 gives 20, which is capped to 14.
        Dim param As Single = CSng(Math.Abs(secondaryMass - value) / primaryMass)
        param = Int(param * (MaxSections - MinSections) + MinSections)
        If param > MaxSections Then
            param = MaxSections
        End If

        ' When the numerator and primaryMass are both 0, the ratio is NaN, and the method returns
        ' the minimum instead.
        If Single.IsNaN(param) Then
            Return MinSections
        End If
        Return param
    End Function

    ''' <summary>
    ''' Returns the mass-weighted mean position: the sum of mass times position over the given
    ''' indices, divided by their total mass. Nothing is passed straight through to both helpers.
    ''' </summary>
    Public Function CenterOfMass(Optional ByVal indices As Integer() = Nothing) As VectorMath.Vector3D
        If indices Is Nothing Then
            Return MassWeightedPositionSum(Nothing) / TotalMass(Nothing)
        End If
        Return MassWeightedPositionSum(indices) / TotalMass(indices)
    End Function
    ''' <summary>
    ''' Averages PrimaryValue over bodies with IsCounted set; with none counted, the Double division
    ''' 0 / 0 gives NaN.
    ''' </summary>
    Public Function AveragePrimaryValue() As Double
        Dim j As Integer = 0
        Dim sum As Double
        For i As Integer = 1 To Globals.BodyCount()
            If Globals.Bodies(i).IsCounted Then
                sum = sum + Globals.Bodies(i).PrimaryValue
                j = j + 1
            End If
        Next
        Return sum / j

    End Function
    ''' <summary>
    ''' Same as AveragePrimaryValue but over SecondaryValue, with the same NaN result when no body
    ''' is counted.
    ''' </summary>
    Public Function AverageSecondaryValue() As Double
        Dim j As Integer = 0
        Dim sum As Double
        For i As Integer = 1 To Globals.BodyCount()
            If Globals.Bodies(i).IsCounted Then
                sum = sum + Globals.Bodies(i).SecondaryValue
                j = j + 1
            End If
        Next
        Return sum / j

    End Function


End Class


End Namespace
