' Picks a selectable object near a screen point, runs the per-frame collision pass and merges
' objects into composites. Each object points at its composite through DisplayObject, where 0
' means it has none. The join methods set that index, store mass and radius limits on the
' composite, and several of their paths end with UpdateReferences3D on the composite involved.
' UpdateCollision also turns the one-shot ResetTrails setting into a trail update that waits for a
' later frame.
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        ''' <summary>
        ''' Set when ResetTrails is consumed, together with the frame number it was consumed on, so
        ''' the trail update runs no earlier than the next frame.
        ''' </summary>
        Private TrailsPending As Boolean
        Private TrailsFrame As Integer

        ''' <summary>
        ''' Returns the index of the chosen object, or -99 when no object passes the filters or the
        ''' winner's edge-adjusted distance is above the selection tolerance.
        ''' </summary>
        Public Function GetObjectClosestToEdge(ByVal SX As Single, ByVal SY As Single) As Integer
            Dim X As Single
            Dim Y As Single
            Dim B2 As Single
            Dim Dis2d As Single
            Dim NeedDis2D As Single
            Dim ReturnNumber As Integer = -99
            Dim Smallest3D As Single = Single.MaxValue
            Dim BD As Single = 0
            Dim SP As Single = 0
            Dim B1 As Single = Single.MinValue
            Dim LastMass As Double = 0
            Dim ScreenDistance As Single = Single.MaxValue
            Dim ClosestI As Integer
            ' Objects that don't exist, are off camera or aren't selectable are skipped before any
            ' distance is computed.
            For i = 1 To ObjectCount()
                If Objects(i).Exists And MainView.Camera.IsPointVisible(Objects(i).GetPosition()) And Objects(i).Selectable Then
                    MathLib.Project3DPointTo2D(Objects(i).GetPosition(), X, Y, True)
                    ' Half the world distance from centre to edge acts as the object's size. It
                    ' widens the screen radius that counts as a hit.
                    Dim Dis3d As Single = GetDistance3D(Objects(i).GetPosition(), Objects(i).GetEdgePosition()) / 2
                    NeedDis2D = MapRange(Dis3d, 0, Settings.SelectionTolerance(), Settings.SelectionTolerance(), 10)
                    If Objects(i).Type = ObjectInfo.ObjectType.Star Then
                        Dis3d = MapRange(Dis3d, 0, 100, 0, 100)
                    End If
                    NeedDis2D += Dis3d

                    Dis2d = Math.Abs(MathLib.GetDistance2D(SX, SY, X, Y))
                    ' Screen distance minus that size. It is kept for the winner and compared with
                    ' the tolerance after the loop.
                    B2 = Dis2d - Dis3d
                Else
                    Continue For
                End If

                'distance from object;1=at target position,0=very far away
                Dim B As Single = 1 - (Dis2d / NeedDis2D)

                ' B is negative once the click lies beyond NeedDis2D from the projected centre.
                ' Such objects can't win.
                If B >= 0 Then
                    Dim M As Single
                    ' The mass bias compares each candidate with the mass of the current winner.
                    ' The first candidate has LastMass 0, so M is 0, and because ScreenDistance
                    ' starts at MaxValue it always takes the lead.
                    If LastMass <> 0 Then
                        If Objects(i).Mass > LastMass Then
                            M = MapRange((Objects(i).Mass / LastMass), 0, 10, 0, -6)
                        Else
                            M = MapRange((LastMass / Objects(i).Mass), 0, 10, 0, 6)
                        End If
                    Else
                        M = 0
                    End If
                    ' M only tilts the comparison. ScreenDistance stores the unbiased Dis2d.
                    If Dis2d + M < ScreenDistance Then
                        ScreenDistance = Dis2d
                        B1 = B
                        ClosestI = i
                        Smallest3D = B2
                        LastMass = Objects(i).Mass
                    End If

                End If
            Next
            ' With no candidate, Smallest3D is still MaxValue, so -99 is returned.
            If Smallest3D <= Settings.SelectionTolerance() Then
                ReturnNumber = ClosestI
            End If
            Return ReturnNumber
        End Function
        Public Sub UpdateCollision()
            ' When collisions are off, the trail reset request also stays unconsumed.
            If Not Settings.CollisionsEnabled Then Exit Sub

            ' Objects are updated first, then the primary and secondary fields, then particles.
            For i = 1 To ObjectCount()
                Objects(i).UpdateCollision()
            Next
            SceneManager.PrimaryField.UpdateCollision()
            SceneManager.SecondaryField.UpdateCollision()
            For i = 1 To ParticleCount()
                Particles(i).UpdateCollision()
            Next
            If Settings.ResetTrails Then
                TrailsFrame = Engine.FrameCount
                TrailsPending = True
                Settings.ResetTrails = False
            End If
            If TrailsPending Then
                ' The frame check makes the update skip the frame on which the reset was
                ' requested.
                If TrailsFrame < Engine.FrameCount Then
                    If SceneManager.TrailsEnabled() Then
                        UpdateTrailedPoints(False)
                    End If
                End If
            End If
        End Sub
        Public Sub SetSelectedObject(ByVal O As Integer)
            ' The composite index is read before the rebuild check, so UpdateReferences3D receives
            ' the value from before that call.
            Dim OldO As Integer = Objects(O).DisplayObject
            Objects(O).CompleteDisplayRebuildCheck()
            UpdateReferences3D(OldO)
        End Sub
        Public Sub JoinObjects(ByVal Objectx As Integer, ByVal Objecty As Integer)
            'finds objects whose DisplayObject is tied to Y, and changes it to X
            For i = 1 To ObjectCount()
                If Objects(i).Exists And Objects(i).DisplayObject = Objecty Then
                    Objects(i).CompleteDisplayRebuildCheck()
                    Objects(i).DisplayObject = Objectx
                    ' Each moved member is detached with RemoveFromParent(-1) after taking Objectx
                    ' as its composite. Then composite Objecty loses its simulation and is marked
                    ' as not existing.
                    Objects(i).RemoveFromParent(-1)
                End If
            Next

            'kill object
            Physics.DestroySimulation(Composites(Objecty).SimulationHandle)
            Composites(Objecty).Exists = False
            UpdateReferences3D(Objectx)
        End Sub
        Public Sub JoinObjects_Smash(ByVal Objectx As Integer, ByVal Objecty As Integer)
            ' Nothing is done if both objects already share a composite or if Objectx doesn't
            ' exist.
            If Objects(Objectx).DisplayObject <> 0 And Objects(Objectx).DisplayObject = Objects(Objecty).DisplayObject Then Exit Sub
            If Not Objects(Objectx).Exists Then Exit Sub

            Dim NewObject As Integer = 0
            If Objects(Objecty).DisplayObject = 0 And Objects(Objectx).DisplayObject > 0 Then 'object x already has a parent
                NewObject = Objects(Objectx).DisplayObject

                ' A loose object joins directly if it is lighter or smaller than the limits stored
                ' on the composite. Otherwise it falls through to the shared path below with
                ' NewObject already set.
                If GetMassTemp(Objecty) > Composites(NewObject).MassLimit Or GetRadiusTemp(Objecty) < Composites(NewObject).RadiusLimit Then
                    Objects(Objecty).DisplayObject = NewObject
                    JoinObject_LargeSmall(NewObject, Objectx, Objecty)
                    Update3dModel(NewObject)
                    Exit Sub
                End If
            ElseIf Objects(Objectx).DisplayObject = 0 And Objects(Objecty).DisplayObject > 0 Then 'object y already has a parent
                NewObject = Objects(Objecty).DisplayObject
                If GetMassTemp(Objectx) > Composites(NewObject).MassLimit Or GetRadiusTemp(Objectx) < Composites(NewObject).RadiusLimit Then
                    Objects(Objectx).DisplayObject = NewObject
                    JoinObject_LargeSmall(NewObject, Objectx, Objecty)
                    Update3dModel(NewObject)
                    Exit Sub
                End If
            ElseIf Objects(Objectx).DisplayObject > 0 And Objects(Objecty).DisplayObject > 0 Then 'both have parents
                ' When both objects have composites, Objecty's composite is merged into Objectx's.
                JoinObjects(Objects(Objectx).DisplayObject, Objects(Objecty).DisplayObject)
                Exit Sub
            End If

            If NewObject = 0 Then
                ' Neither object has a composite, so a new composite is created at Objectx and its
                ' limits are taken from this pair.
                NewObject = NewCompositeIndex()
                Dim NewName As String = Lang62cbb29f8b36433db82260ff2d7fbcd7
                ObjectFactory.AddNewAtObject(NewName, NewObject, 1)
                JoinObject_LargeSmall(NewObject, Objectx, Objecty)

            End If

            Objects(Objecty).DisplayObject = NewObject
            Objects(Objectx).DisplayObject = NewObject
            RecalculateComposite(NewObject)
            RefreshComposite(NewObject)
            ' Only objects that report not being attached are detached from their parent.
            If Not Objects(Objecty).IsAttached() Then Objects(Objecty).RemoveFromParent(-1)
            If Not Objects(Objectx).IsAttached() Then Objects(Objectx).RemoveFromParent(-1)
            UpdateReferences3D(NewObject)
        End Sub
        Public Function GetMassTemp(ByVal Selection As Integer) As Double
            ' Inverse of mass, so lighter objects give larger values. For example, mass 4 gives
            ' 0.05.
            Return 0.2 / Objects(Selection).Mass
        End Function
        Public Function GetRadiusTemp(ByVal Selection As Integer) As Double
            ' Radius 50 gives 2.5.
            Return Objects(Selection).Radius / 20
        End Function
        ''' <summary>
        ''' The limits come from the lighter and from the smaller of the two objects, and ties go to
        ''' Objecty. With masses 2 and 8, MassLimit is 0.2/2 = 0.1, so a later loose object passes
        ''' the mass test only if its mass is below 2.
        ''' </summary>
        Public Sub JoinObject_LargeSmall(ByVal NewObject As Integer, ByVal Objectx As Integer, ByVal Objecty As Integer)
            If Objects(Objectx).Mass < Objects(Objecty).Mass Then
                Composites(NewObject).MassLimit = GetMassTemp(Objectx)
            Else
                Composites(NewObject).MassLimit = GetMassTemp(Objecty)
            End If
            If Objects(Objectx).Radius < Objects(Objecty).Radius Then
                Composites(NewObject).RadiusLimit = GetRadiusTemp(Objectx)
            Else
                Composites(NewObject).RadiusLimit = GetRadiusTemp(Objecty)
            End If
        End Sub
    End Class
End Namespace
