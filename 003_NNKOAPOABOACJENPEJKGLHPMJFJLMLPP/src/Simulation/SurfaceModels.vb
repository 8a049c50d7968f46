' Scatters a bank of mini-mesh instances around one space object, using a bitmap chosen by the
' object's kind as a density map. VehicleMeshGenerate prepares the map through GenerateVehicleMap,
' then for each of ModelCreaturesBank_FacesPerModel instances it samples a pixel by rejection,
' turns it into an offset from the object, and derives colours from the pixel and the object. It
' then pushes the offset outward until a view-based reach covers the force magnitude, and hands
' the instance to RenderVehicleMap. The eyes array and ModelCreaturesBank are indexed by the same
' loop counter, so both need at least FacesPerModel entries.
Imports System.Math
Imports MTV3D65
Imports VectorMath


Namespace Simulation
Partial Public Class SurfaceModels

#Region " Creature Models & Collision Structures "

    ''' <summary>
    ''' Per-instance state (colours, position, velocity, spawn time, matrix), where index i matches
    ''' the mini-mesh slot enabled in ModelCreaturesBank.
    ''' </summary>
    Private eyes() As MiniMeshInstance
    ''' <summary>
    ''' Excluded from serialization along with the rest of the class's serialized state.
    ''' </summary>
    <NonSerialized()> Private ModelCreaturesBank As MTV3D65.TVMiniMesh

    ''' <summary>
    ''' FacesPerModel is the number of instances each generation call fills, and LastFace records
    ''' the space object index last generated for.
    ''' </summary>
    Private ModelCreaturesBank_FacesPerModel, ModelCreaturesBank_LastFace As Integer

    ''' <summary>
    ''' NoInlining keeps this method as its own frame instead of being inlined by the JIT.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub VehicleMeshGenerate(ByVal modelcount As Integer, ByVal vehicleheightavgm As String, ByVal spread As Integer)

        If TextStore.Table.Check(2008) Then Exit Sub

        ' A non-positive spread returns before anything changes, including LastFace.
        If spread <= 0 Then Exit Sub
        ModelCreaturesBank_LastFace = modelcount
        ' Spread is scaled by the detail setting and then truncated, so spread 10 at DetailLevel
        ' 0.5 gives 5.
        GenerateVehicleMap(CInt(CSng(spread * App.Settings.DetailLevel)))


        Dim extraspread As Double = 1
        Dim vehiclebitmapname As String
        Dim vehicleheight As String = TextStore.Table.GetText(127004)
        ' The kind picks both the density bitmap and a height string, and unknown kinds fall
        ' through to map_other.png. Planes get extraspread 1.29, which widens placement by 29%.
        Dim mvtype As String = App.spaceobjects(modelcount).GetKind().ToLower
        If mvtype = "plane" Then
            vehiclebitmapname = "map_missile.png"
            vehicleheight = "1.16"
            extraspread = 1.29
        ElseIf mvtype = "military" Then
            vehiclebitmapname = "map_didgeridoo.png"
            vehicleheight = "3.0"
        ElseIf mvtype = "car" Then
            vehiclebitmapname = "map_lexus.png"
        ElseIf mvtype = "pod" Then
            vehiclebitmapname = "map_crawl.png"
        ElseIf mvtype = "train" Then
            vehiclebitmapname = "map_train.png"
            vehicleheight = "2.5"
        ElseIf mvtype = "spaceship" Then
            vehiclebitmapname = "map_spaceship.png"
            vehicleheight = "1.3"
        ElseIf mvtype = "pyramid" Then
            vehiclebitmapname = "map_pyramid.png"
            vehicleheight = "1.2"
        ElseIf mvtype = "clouds" Then
            vehiclebitmapname = "map_clouds.png"
            vehicleheight = "10"
        Else
            vehiclebitmapname = "map_other.png"
            vehicleheight = "1.1"
        End If
        ' The Finally below disposes the bitmap, but it is loaded before the Try, so a load
        ' failure throws without reaching that block.
        Dim map As New Bitmap(Paths.ContentPath() + vehiclebitmapname)
        Try
        map.RotateFlip(RotateFlipType.RotateNoneFlipX)


        Dim modelratiom As Double = App.spaceobjects(modelcount).GetRadiusKm()
        Dim objmatrix As TV_3DMATRIX = App.matrixes(App.spaceobjects(modelcount).GetLinkedObjMatrix()).GetRotationMatrix()
        Dim randommatrix As TV_3DMATRIX
        Dim offset As SS_XYZm
        Dim heading As SS_XYZm
        Dim sidepoint As SS_XYZm
        Dim fovreach As Double
        Dim i As Integer

        For i = 0 To ModelCreaturesBank_FacesPerModel - 1

            ModelCreaturesBank.EnableMiniMesh(i, True)
            eyes(i).Color = App.spaceobjects(modelcount).GetColor()
            eyes(i).SurfaceColor = ColorTools.DefaultColor()
            ' World units per pixel are derived from the object's radius: radius 100 on a
            ' 200-pixel-wide map gives 1 per pixel, or 1.29 for planes.
            Dim avgm As Double = modelratiom / (map.Width / 2) * extraspread
            Dim counter As Integer = 0
            Dim avgmu As Double = 0
            Dim mapgndpower As Double = 1
            Dim ry As Double = 0
            Dim radius As Single = CSng(map.Width / 2)
            Dim random As Boolean = False

            Dim rx As Integer
            Dim rz As Integer
            Dim dist As Single
            Dim mapgndcolor As Color
            Dim spherepoint As SS_XYZm
            Dim scaled As SS_XYZm


            ' Rejection sampling draws a candidate pixel, keeps it with a chance set by its
            ' terrain power, and otherwise retries.
            While True

                If vehicleheight = "map_spaceship.png" And False Then
                    sidepoint = App.RotateSphere3(New SS_XYZm(0, 0, 0), 1, radius, 1)
                    random = True
                    rx = CInt(sidepoint.x + map.Width / 2)
                    rz = CInt(sidepoint.z + map.Height / 2)
                ElseIf Rnd() < 0.94 Then
                    ' Most draws, about 94%, pick a uniform pixel, and the ground power then falls
                    ' from 0.12 at the centre to 0.03 at half the width.
                    rx = CInt(App.RandomRange(0, map.Width - 1))
                    rz = CInt(App.RandomRange(0, map.Height - 1))
                    mapgndpower = 0.06
                    random = False

                    ' Distance is taken from the map centre, as rx and rz are only recentred
                    ' once a pixel is accepted.
                    dist = App.TriDEngine.GetDistance2D(radius, CSng(map.Height / 2), rx, rz)
                    'clamp to border, requires outer border map
                    mapgndpower = App.Lerp(dist, 0, map.Width / 2, 0.12, 0.03)
                Else
                    ' The remaining draws cluster around the centre on a sphere scaled to a tenth
                    ' of the map width, with a fixed ground power of 0.1.
                    mapgndpower = 0.1
                    random = False

                    '3 dof lookup, smoothen via ratio calcs
                    spherepoint = App.RotateSphere(New SS_XYZm(0, 0, 0), Rnd(), Rnd() * 360, 0)
                    scaled = spherepoint.ScaleFromOrigin(map.Width / 10)
                    rx = CInt(scaled.x + map.Width / 2)
                    rz = CInt(scaled.z + map.Height / 2)
                End If


                mapgndcolor = map.GetPixel(rx, rz)
                Dim mapcolor As TerrainColor = ColorTools.Analyze(mapgndcolor)

                ' The chance of keeping a pixel is its terrain power minus 0.2, so a pixel at 0.7
                ' is kept half the time and one at 0.2 or below never is.
                If Rnd() + 0.2 < mapcolor.terrainpower Then
                    ' Recentring makes the map centre the offset origin.
                    rx = CInt(rx - map.Width / 2)
                    rz = CInt(rz - map.Height / 2)
                    ' Adds a jitter of up to avgm on each axis, so instances from the same pixel
                    ' do not coincide.
                    offset = New SS_XYZm(((Rnd() - 0.5) * avgm * 2), ((Rnd() - 0.5) * avgm * 2), ((Rnd() - 0.5) * avgm * 2))

                    If vehiclebitmapname = "map_didgeridoo.png" Then
                        'Unit tank!

                        'test side collision
                        dist = App.TriDEngine.GetDistance2D(0, 0, rx, rz)
                        ' Very central pixels all use the same minimum distance of a twentieth of
                        ' half the width.
                        Dim smallradius As Single = radius / 20
                        If dist < smallradius Then dist = smallradius

                        sidepoint = App.RotateSphere3(New SS_XYZm(0, 0, 0), smallradius, dist, 1)
                        random = True
                    End If


                    ' Military instances use the sphere point. All others are laid out at the
                    ' pixel position, with a height of up to ±radius × ground power × terrain
                    ' power.
                    If random Then
                        offset += sidepoint.ScaleFromOrigin(avgm)
                    Else
                        Dim avgsize As Double = modelratiom * mapgndpower

                        avgmu = ((Rnd() - 0.5) * 2) * modelratiom * mapgndpower * mapcolor.terrainpower
                        offset = offset + New SS_XYZm(rx * avgm, avgmu, rz * avgm)
                    End If

                    ' About 90% take the pixel colour directly. The rest have their terrain power
                    ' remapped into 0.7..1.0 first, and that altered value also feeds the overlay
                    ' below.
                    If Rnd() > 0.1 Then
                        eyes(i).SurfaceColor = mapcolor.ToColor()
                    Else
                        mapcolor.terrainpower = CSng(App.Lerp(mapcolor.terrainpower, 0, 1, 0.7, 1.0))
                        eyes(i).SurfaceColor = mapcolor.ToColor()
                    End If

                    ' The instance colour combines the object's own colour with the sampled
                    ' pixel's atmospheric and terrain powers.
                    Dim overlay As TerrainColor = ColorTools.Analyze(App.spaceobjects(modelcount).GetColor())
                    overlay.atmosphericpower = CSng(App.Lerp(mapcolor.atmosphericpower, 0, 1, 0.8F, 1.0))
                    overlay.terrainpower = CSng(App.Lerp(mapcolor.terrainpower, 0, 1, 0.5, 1.0))

                    eyes(i).Color = overlay.ToColor()

                    Exit While
                End If

                counter += 1
                ' After 500000 rejections, for example on a map with no pixel above power 0.2,
                ' this logs and carries on with the offset and colours left from before.
                If counter > 500000 Then
                    App.Log.ReportError(TextStore.Table.GetText(127614) & vehiclebitmapname, Nothing)
                    Exit While
                End If

            End While


            eyes(i).SpawnTime = GetSpawnTime()
            eyes(i).Matrix = GetMeshMatrix(i)

            While True
                ' Heading is the reversed force at the offset for the object's mass.
                heading = App.Physics.GetForce(offset, New SS_XYZm(0, 0, 0), New SS_XYZm(0, 0, 0), App.spaceobjects(modelcount).GetMass())
                heading = heading.ScaleFromOrigin(-1)
                ' Fovreach is sin 40° × distance / zoom, so distance 100 at zoom 2 gives about
                ' 32.1. The offset grows by 0–30% per pass until fovreach is at least the heading
                ' length.
                fovreach = Sin(App.ToRad(40)) * offset.Length() / App.Camera.GetZoom()
                If Not (fovreach < heading.Length()) Then Exit While
                offset = offset.ScaleFromOrigin(1 + (Rnd() * 0.3))
            End While

            ' Military instances replace the shared orientation with a random one. Objmatrix stays
            ' replaced afterwards, but each military pass overwrites it again.
            If vehiclebitmapname = "map_didgeridoo.png" Then
                'Unit tank!
                App.TriDEngine.TVMatrixRotationYawPitchRoll(randommatrix, 360 * Rnd(), 360 * Rnd(), 360 * Rnd())
                objmatrix = randommatrix
            End If


            '**Per object translation
            offset = App.Add_Vectors(offset, objmatrix)
            heading = App.Add_Vectors(heading, objmatrix)
            ' Offset and heading are relative to the object, so each instance starts from the
            ' object's position and velocity.
            eyes(i).Position = App.spaceobjects(modelcount).GetPosition() + offset
            eyes(i).Velocity = App.spaceobjects(modelcount).GetVelocity() + heading
            eyes(i).Visible = True


            ' Called once per instance, after all its fields are set.
            RenderVehicleMap(i)

        Next
        Finally
            map.Dispose()
        End Try

        ' Kinds matching text 127728 also get a lander height map built from the object's position
        ' and velocity, with a fixed Y rotation of -47.
        If App.spaceobjects(modelcount).GetKind().ToLower = TextStore.Table.GetText(127728) Then
            Dim landermatrix As TV_3DMATRIX
            App.TriDEngine.TVMatrixRotationY(landermatrix, -47)
            FreeLanderHeightMap(App.spaceobjects(modelcount).GetPosition(), App.spaceobjects(modelcount).GetVelocity(), landermatrix)
        End If

    End Sub

#End Region
End Class

End Namespace
