' Picks a random orbital radius and colours for a named ring or belt type, and fills a mini-mesh
' with rock instances. GetRingParameters matches the name against string-table entries and returns
' results through its ByRef arguments. Radii come from fixed values or weighted random bands, and
' several branches rescale them to 0–1 with MapRange. GenerateRocks takes a count from a
' RockGenerator and allocates rocks through CreateRocks. For each index it sets the rock's
' appearance, waits for an accepted position and velocity, then writes scale and position into the
' shared mini-mesh em at the same index.
Imports UniverseSandbox
Imports MTV3D65
Imports Protection

Namespace UniverseSandbox
Partial Public Class AsteroidField
    ''' <summary>
    ''' XmlIgnore keeps the rock array out of XML serialization; each element's index matches its
    ''' instance index in em.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> Public Rocks() As Rock

    ''' <summary>
    ''' Holds one mini-mesh instance per rock, addressed by the same index i as Rocks.
    ''' </summary>
    Private em As TVMiniMesh
    Private RockCount As Integer
    ''' <summary>
    ''' Cleared right after CreateRocks, along with ColorsChanged, so a freshly generated field
    ''' starts with no pending update.
    ''' </summary>
    Private PositionsChanged As Boolean
    Private ColorsChanged As Boolean

    ''' <summary>
    ''' Nothing runs unless flag 2152 is set, and branches that skip radius, color1 or color2 leave
    ''' the caller's values unchanged.
    ''' </summary>
    Sub GetRingParameters(ByVal index As Integer, ByVal name As String, ByRef radius As Double, ByRef color1 As TV_COLOR, ByRef color2 As TV_COLOR)
        If StringTable.GetFlag(2152) = True Then
            Select Case name
                Case StringTable.GetString(129792)
                Case StringTable.GetString(129808)
                    ' The 0–1 draw serves directly as the gradient position, so no MapRange step
                    ' follows.
                    radius = RandomRange(0, 1)
                    color1 = GradientColor(StringTable.GetString(129826), radius, 0, 1)
                    color2 = GradientColor(StringTable.GetString(129860), radius, 0, 1)
                Case StringTable.GetString(129894)
                    radius = RandomRange(0, 1)
                    color1 = GradientColor(StringTable.GetString(129912), radius, 0, 1)
                    color2 = GradientColor(StringTable.GetString(129946), radius, 0, 1)
                Case StringTable.GetString(129980)
                    color1 = ColorHelper.VaryColor(Bodies(index).ColorVivid, 0.05)
                    radius = RandomRange(20000000, 426000000)
                    radius = MapRange(radius, 20000000, 426000000, 0, 1)
                Case StringTable.GetString(129996)
                    color1 = ColorHelper.VaryColor(ColorHelper.FromHsl(0.05555555555555555, 0.11, 0.85, 1), 0.1)
                    ' Each test draws a fresh Rnd, so the three fixed radii get about 34%, 33%
                    ' (0.66 × 0.5) and 33%.
                    If Rnd() > 0.66 Then
                        radius = RandomRange(1615000, 1615000)
                    ElseIf Rnd() > 0.5 Then
                        radius = RandomRange(1800000, 1800000)
                    Else
                        radius = RandomRange(2020000, 2020000)
                    End If
                    radius = MapRange(radius, 1615000, 2020000, 0, 1)
                Case StringTable.GetString(130008)
                    radius = Physics.RadiusFromMass(Bodies(index).Mass, Bodies(index).Density)
                    ' A zero DistanceScale is only logged, and the colour is still set; a zero
                    ' radius logs the body name, calls Remove and exits before any colour is set.
                    If Physics.DistanceScale = 0 Then
                        Logger.Write(StringTable.GetString(130018))
                    ElseIf radius = 0 Then
                        Logger.Write(Bodies(index).Name & StringTable.GetString(130102))
                        Remove()
                        Exit Sub
                    End If
                    color1 = ColorHelper.RandomRockColor()
                Case StringTable.GetString(130152)
                    ' About 20% of draws land in 129M–226M and the rest in 122.5M–129M; both are
                    ' then mapped over the combined 122.5M–226M span.
                    If Rnd() > 0.8 Then
                        radius = RandomRange(129000000, 226000000)
                    Else
                        radius = RandomRange(122500000, 129000000)
                    End If
                    radius = MapRange(radius, 122500000, 226000000, 0, 1)
                Case StringTable.GetString(130170)
                    ' Int(Rnd*7)+1 gives 1 to 7 evenly, so each fixed radius gets 1/7 and the
                    ' 53200–57200 band gets 3/7.
                    Select Case CInt(Int(Rnd() * 7) + 1)
                        Case 1
                            radius = 41900
                        Case 2
                            radius = 53200
                        Case 3
                            radius = 57200
                        Case 4
                            radius = 62933
                        Case 5, 6, 7
                            radius = RandomRange(53200, 57200)
                            ' This branch sets no base colour, so it varies whatever color1 the
                            ' caller passed in.
                            color1 = ColorHelper.VaryColor(color1, 0.1)
                    End Select
                    radius = MapRange(radius, 41900, 62933, 0, 1)
                Case StringTable.GetString(130188)
                    ' CInt rounds rather than truncates. Rnd*28+1 lies in 1 to just under 29, so
                    ' values below 1.5 give 1, which gets half the usual share. Values from 28.5
                    ' give 29, which falls to Case Else and uses the same band as 23–28.
                    Select Case CInt(Rnd() * 28 + 1)
                        Case 1, 2, 3
                            radius = RandomRange(32000, 37850)
                        Case 4, 5
                            radius = RandomRange(37000, 39500)
                        Case 6, 7
                            radius = RandomRange(37850, 41350)
                        Case 8
                            radius = 41837
                            color1 = ColorHelper.FromColor(Drawing.Color.Red)
                        Case 9
                            radius = 42234
                            color1 = ColorHelper.FromColor(Drawing.Color.OrangeRed)
                        Case 10
                            radius = 42570
                            color1 = ColorHelper.FromColor(Drawing.Color.Orange)
                        Case 11
                            radius = 44718
                            color1 = ColorHelper.FromColor(Drawing.Color.Yellow)
                        Case 12
                            radius = 45661
                            color1 = ColorHelper.FromColor(Drawing.Color.YellowGreen)
                        Case 13
                            radius = 47175
                            color1 = ColorHelper.FromColor(Drawing.Color.Green)
                        Case 14
                            radius = 47176
                            color1 = ColorHelper.FromColor(Drawing.Color.Turquoise)
                        Case 15
                            radius = 47627
                            color1 = ColorHelper.FromColor(Drawing.Color.Blue)
                        Case 16
                            radius = 48300
                            color1 = ColorHelper.FromColor(Drawing.Color.Navy)
                        Case 17
                            radius = 48300
                            color1 = ColorHelper.FromColor(Drawing.Color.Purple)
                        Case 18
                            radius = 50023
                            color1 = ColorHelper.FromColor(Drawing.Color.Plum)
                        Case 19
                            radius = 51149
                            color1 = ColorHelper.FromColor(Drawing.Color.Pink)
                        Case 20, 21, 22
                            radius = RandomRange(66100, 69900)
                        Case 23, 24, 25, 26, 27, 28
                            radius = RandomRange(86000, 103000)
                        Case Else
                            radius = RandomRange(86000, 103000)
                    End Select
                    radius = MapRange(radius, 32000, 103000, 0, 1)
                Case StringTable.GetString(130204)
                    radius = RandomRange(74500000, 136780000)
                    ' The gradients take the raw radius against the same 74.5M–136.78M bounds, so
                    ' they must run before radius is mapped.
                    color1 = GradientColor(StringTable.GetString(130220), radius, 74500000, 136780000)
                    color2 = GradientColor(StringTable.GetString(130254), radius, 74500000, 136780000)
                    radius = MapRange(radius, 74500000, 136780000, 0, 1)
                Case Else
                    ' For an unknown name, the report includes the name and the outputs keep their
                    ' incoming values.
                    ErrorReporter.Report(StringTable.GetString(130290) & name, Nothing)
            End Select
        End If
    End Sub

    Sub GenerateRocks()
        If StringTable.GetFlag(2156) = False Then
            Dim generator As RockGenerator = New RockGenerator
            Dim num_rocks As Integer = generator.Count()
            ' A zero count is reported and stops generation before any mesh instance is touched.
            If num_rocks = 0 Then ErrorReporter.Report(StringTable.GetString(130366), Nothing) : Exit Sub
            CreateRocks(num_rocks)
            PositionsChanged = False
            ColorsChanged = False
            For i As Integer = 0 To RockCount - 1
                em.EnableMiniMesh(i, True)
                Rocks(i).Rotation = ColorHelper.RandomRotation()
                Rocks(i).Color = ColorHelper.RandomRockColor()
                Rocks(i).Shape = CreateRockVariant(i)
                Rocks(i).Scale = 0.5
                ' The empty loop body calls NextRock until it returns True, and only then are
                ' CurrentPosition and CurrentVelocity read.
                Do
                Loop Until generator.NextRock() = True
                Rocks(i).Position = generator.CurrentPosition()
                Rocks(i).Velocity = generator.CurrentVelocity()
                Rocks(i).Active = True
                Dim rockpos As TV_3DVECTOR = Physics.ToScreenPosition(Rocks(i).Position)
                ' On-screen size is the view scale at the rock's screen position times the rock's
                ' own Scale, so the same 0.5 renders at different sizes with distance.
                Dim scale As Single = Physics.GetViewScale(rockpos, 30) * Rocks(i).Scale
                em.SetScale(scale, scale, scale, i)
                ' UpdateRock runs after the scale is set and before the mesh position is written.
                UpdateRock(i)
                em.SetPosition(rockpos.x, rockpos.y, rockpos.z, i)
            Next
        End If
    End Sub

    Private Function RandomRockScale() As Single
        ' Rnd*0.42+0.42 spans 0.42 to just under 0.84, is multiplied by AsteroidSizeScale and
        ' rounded to three decimals; for example, Rnd 0.5 with scale 2 gives 0.63 × 2 = 1.26.
        Return Math.Round((Rnd() * 0.42 + 0.42) * Options.AsteroidSizeScale, 3)
    End Function

End Class
End Namespace
