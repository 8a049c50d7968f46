' Resets the simulation view and state, reverses the motion of active bodies, allocates billboard
' and mesh-builder slots for fire and station visuals, and supplies vector helpers for building an
' orthonormal basis and scattering points around an axis. Meshes and MeshBuilders are growable
' arrays; a slot counts as free when it is empty or its tag reads False, and the Build and Add
' functions claim one through GetFreeMesh or GetFreeMeshBuilder and then mark it in use with
' SetTag(True). Several steps run or are skipped depending on Protection.Runtime.Check with a
' numeric argument, and texture names come from Protection.Runtime.GetText.
Imports System.Management

Imports Squid

Imports MTV3D65

Imports SlimDX
Imports SlimDX.DirectSound
Imports SlimDX.Multimedia

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Engine

#Region "Camera Funcs"

    ''' <summary>
    ''' When the check passes, clears history, paths, labels, effects and the recorder, restores the
    ''' display flags (orbits, labels, trails, stars and stations shown; grid, vectors and habitable
    ''' zone hidden), drops the selection and edit mode, then removes all objects.
    ''' </summary>
    Public Sub Reset()

        If Protection.Runtime.Check(1788) Then
            History.Clear()
            Paths.Clear()
            Paths.Reset()
            Trails.Reset()
            Camera.Stop()
            Backdrop.SkyBox.ResetRotation()
            Camera.ResetZoom()
            Camera.ResetTarget()
            Labels.Clear()
            Effects.Reset()
            Recorder.IsRecording = False
            Recorder.Reset()
            Core.followObject = False
            Core.showOrbits = True
            Core.showGrid = False
            Core.showLabels = True
            Core.showTrails = True
            Core.showStars = True
            Core.showstations = True
            Hud.Visible = True
            Grid.SetVisible(True)
            Core.chaseMissions = False
            Core.showVectors = False
            Core.showHabitableZone = False
            Core.selectedObject = -99
            Core.editMode = False
            ClearObjects()
            ' The HUD refresh comes after ClearObjects and the flag changes, so it sees the reset
            ' state.
            Hud.Refresh()
            Backdrop.Reset()
        End If

    End Sub

    ''' <summary>
    ''' Holds 1 or -1; each ReverseVelocities call negates it, so two calls restore the original
    ''' skybox spin.
    ''' </summary>
    Private skyboxSpinDirection As Integer = 1

    ''' <summary>
    ''' Walks indices 1 through numOBJECTS, skips inactive ones, and negates each active velocity,
    ''' e.g. (3, 0, -2) becomes (-3, 0, 2); the skybox spin is flipped along with it.
    ''' </summary>
    Public Sub ReverseVelocities()

        For i As Integer = 1 To numOBJECTS()
            If IsObjectActive(i) Then
                Objects(i).ResetTrail()
                Objects(i).Velocity = Objects(i).Velocity.Scale(-1)
            End If
        Next

        skyboxSpinDirection = -skyboxSpinDirection
        Backdrop.SkyBox.SetSpinDirection(skyboxSpinDirection)

    End Sub

    ''' <summary>
    ''' Claims a mesh slot, creates a 1x1 free-rotation billboard at the origin, tags it as used,
    ''' and applies additive blending, alpha test and managed lighting; returns the slot index.
    ''' </summary>
    Public Function BuildFire() As Integer

        Dim i As Integer

        If Not Protection.Runtime.Check(1796) Then
            i = GetFreeMesh()

            Meshes(i) = Device.CreateBillboard(Globals.GetTex(Protection.Runtime.GetText(124736)), 0, 0, 0, 1, 1)
            Meshes(i).SetTag(True)
            Meshes(i).Enable(True)
            Meshes(i).SetBillboardType(CONST_TV_BILLBOARDTYPE.TV_BILLBOARD_FREEROTATION)
            Meshes(i).SetTexture(Globals.GetTex(Protection.Runtime.GetText(124756)))
        End If

        ' A y offset of 0.5 is half the billboard's height of 1.
        Meshes(i).SetMeshCenter(0, 0.5F, 0)
        Meshes(i).SetBlendingMode(CONST_TV_BLENDINGMODE.TV_BLEND_ADD)
        Meshes(i).SetAlphaTest(True, 0, False)
        Meshes(i).SetLightingMode(CONST_TV_LIGHTINGMODE.TV_LIGHTING_MANAGED)

        Return i

    End Function

    ''' <summary>
    ''' Same pattern as BuildFire but on a mesh-builder slot, with a billboard of size rad by rad
    ''' that does not rotate and no alpha test.
    ''' </summary>
    Public Function BuildStation(ByVal rad As Single) As Integer

        Dim i As Integer

        If Not Protection.Runtime.Check(1800) Then
            i = GetFreeMeshBuilder()

            MeshBuilders(i) = Device.CreateBillboard(Globals.GetTex(Protection.Runtime.GetText(124776)), 0, 0, 0, 1 * rad, 1 * rad)
            MeshBuilders(i).SetTag(True)
            MeshBuilders(i).Enable(True)
            MeshBuilders(i).SetBillboardType(CONST_TV_BILLBOARDTYPE.TV_BILLBOARD_NOROTATION)
        End If

        MeshBuilders(i).SetTexture(Globals.GetTex(Protection.Runtime.GetText(124796)))
        ' Half the height again, e.g. rad 4 gives a 4x4 billboard with center y 2.
        MeshBuilders(i).SetMeshCenter(0, 0.5 * rad, 0)
        MeshBuilders(i).SetBlendingMode(CONST_TV_BLENDINGMODE.TV_BLEND_ADD)
        MeshBuilders(i).SetAlphaTest(False)

        Return i

    End Function

    ''' <summary>
    ''' Creates an empty mesh builder in a free slot, enabled only if stations are currently shown.
    ''' </summary>
    Public Function AddNewMeshBuilder() As Integer

        Dim i As Integer = GetFreeMeshBuilder()

        MeshBuilders(i) = Device.CreateMeshBuilder()
        MeshBuilders(i).SetTag(True)
        MeshBuilders(i).Enable(Core.showstations)

        Return i

    End Function

    ''' <summary>
    ''' When the check is false, scans indices 1 to the upper bound; otherwise only index 0. Returns
    ''' the first slot that is Nothing or tagged "False"; if none, grows the array by one, e.g.
    ''' upper bound 5 becomes 6 and 6 is returned.
    ''' </summary>
    Public Function GetFreeMesh() As Integer

        Dim i As Integer
        Dim found As Boolean
        Dim first As Integer = 0
        Dim last As Integer = 0

        If Not Protection.Runtime.Check(1804) Then
            first = 1
            last = Meshes.GetUpperBound(0)
        End If

        For i = first To last
            If Meshes(i) Is Nothing Then
                found = True
                Exit For
            End If
            If Meshes(i).GetTag() = CStr(False) Then
                found = True
                Exit For
            End If
        Next

        If Not found Then
            i = Meshes.GetUpperBound(0) + 1
            ReDim Preserve Meshes(i)
        End If

        Return i

    End Function

    Public Function GetFreeMeshBuilder() As Integer

        Dim i As Integer
        Dim found As Boolean
        Dim first As Integer = 0
        Dim last As Integer = 0

        If Not Protection.Runtime.Check(1808) Then
            first = 1
            last = MeshBuilders.GetUpperBound(0)
        End If

        For i = first To last
            ' The empty-tag test comes first because VB cannot convert an empty string to Boolean,
            ' which the next comparison would attempt.
            If MeshBuilders(i).GetTag() = "" Then
                found = True
                Exit For
            End If
            If MeshBuilders(i).GetTag() = False Then
                found = True
                Exit For
            End If
        Next

        If Not found Then
            i = MeshBuilders.GetUpperBound(0) + 1
            ReDim Preserve MeshBuilders(i)
        End If

        Return i

    End Function

    ''' <summary>
    ''' Cross product normalized to unit length, e.g. (1,0,0) x (0,1,0) gives (0,0,1).
    ''' </summary>
    Public Function CrossProductA(ByVal v1 As TV_3DVECTOR, ByVal v2 As TV_3DVECTOR) As TV_3DVECTOR

        Dim result As TV_3DVECTOR

        result.x = v1.y * v2.z - v1.z * v2.y
        result.y = v1.z * v2.x - v1.x * v2.z
        result.z = v1.x * v2.y - v1.y * v2.x

        MathLib.TVVec3Normalize(result, result)

        Return result

    End Function

    ''' <summary>
    ''' Seeds right with unit Y when the view's x component dominates and unit X otherwise, keeping
    ''' the seed away from the view direction; then up = right x view and right = view x up.
    ''' Example: view (1,0,0) gives up (0,0,-1) and right (0,1,0).
    ''' </summary>
    Public Sub align(ByVal view As TV_3DVECTOR, _
                     ByRef right As TV_3DVECTOR, _
                     ByRef up As TV_3DVECTOR)

        If Not Protection.Runtime.Check(1812) Then

            If (Math.Abs(view.x) > Math.Abs(view.y)) Then
                right.x = 0.0F
                right.y = 1.0F
                right.z = 0.0F
            Else
                right.x = 1.0F
                right.y = 0.0F
                right.z = 0.0F
            End If

            Dim view_prime, right_prime, up_prime As TV_3DVECTOR

            view_prime = view
            right_prime = right
            up_prime = up

            up = CrossProductA(right, view)
            right = CrossProductA(view, up)

            MathLib.TVVec3Cross(up_prime, right_prime, view_prime)
            MathLib.TVVec3Cross(right_prime, view_prime, up_prime)

            MathLib.TVVec3Normalize(up_prime, up_prime)
            MathLib.TVVec3Normalize(right_prime, right_prime)
            MathLib.TVVec3Normalize(view_prime, view_prime)

        End If

    End Sub

    Function RandomCircularVector3(ByVal ax As TV_3DVECTOR) As TV_3DVECTOR

        Dim fX As Single = 0
        Dim fY As Single = 0

        Dim fCos As Single

        Dim at As New TV_3DVECTOR
        Dim ay As New TV_3DVECTOR

        Dim v As New TV_3DVECTOR

        If Not Protection.Runtime.Check(1816) Then

            Dim fPI As Single = 90 + (Rnd() * 45 - 22.5)

            fPI = 90

            Dim fRadian As Single = MathLib.Deg2Rad(fPI)

            ' With fPI at 90 degrees, fSin is 1 and fCos is 0, so fX and fY keep their values and
            ' the axis terms add nothing.
            Dim fSin As Single = Math.Sin(fRadian)
            fCos = Math.Cos(fRadian)

            align(ax, at, ay)

            RandomCirclePoint(fX, fY)

            fX = fX * fSin
            fY = fY * fSin

            v.x = at.x * fX + at.z * fY

        End If

        v.y = ax.x * fX + ax.z * fY
        v.z = ay.x * fX + ay.z * fY

        v.x = v.x + (ax.x * fCos)
        v.y = v.y + (ax.y * fCos)
        v.z = v.z + (ax.z * fCos)

        MathLib.TVVec3Normalize(v, v)

        ' Rnd returns values in [0, 1), so the angles passed are in [0, 360) and [-20, 20), at
        ' distance 10 from the origin; the resulting offset is added to ax.
        v = MathLib.MoveAroundPoint(Vector(0, 0, 0), 10, Rnd() * 360, Rnd() * 40 - 20)

        RandomCircularVector3 = VecAdd(ax, v)

    End Function

    ''' <summary>
    ''' Shifts x by one, e.g. (2, 3, 4) becomes (3, 3, 4).
    ''' </summary>
    Public Function AddUnitX(ByVal v As TV_3DVECTOR) As TV_3DVECTOR

        Dim unitX As New TV_3DVECTOR(1.0F, 0.0F, 0.0F)

        Return VecAdd(v, unitX)

    End Function

    ''' <summary>
    ''' Converts both operands to TV_3DVECTOR, adds them through the TV_3DVECTOR overload and wraps
    ''' the sum back into a Vec3.
    ''' </summary>
    Public Function VecAdd(ByVal v1 As MathTypes.Vec3, ByVal v2 As MathTypes.Vec3) As MathTypes.Vec3

        Dim result As New MathTypes.Vec3(VecAdd(v1.ToTV3D(), v2.ToTV3D()))

        Return result

    End Function

#End Region

End Class
End Namespace
