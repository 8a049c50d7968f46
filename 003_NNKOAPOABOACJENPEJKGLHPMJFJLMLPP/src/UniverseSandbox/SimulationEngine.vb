' Picks a randomized starting value and colors for a particle according to a named preset,
' returning them through ByRef parameters. Each preset draws a number from its own range or from a
' fixed set, then mostly rescales it into 0..1 with MapRange. Colors come from GradientColor,
' ColorUtil or the particle's current color. Outputs that a branch does not assign keep whatever
' the caller passed in.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Text
Imports MTV3D65
Imports System.Management
Imports AwesomiumDotNet

Namespace UniverseSandbox

Partial Public Class SimulationEngine

#Region "Defaults"

    ''' <summary>
    ''' The preset name is compared against strings from Protection.Strings. The particle index is
    ''' only read by the two presets that inspect Globals.Particles.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Sub GetPresetDefaults(particleIndex As Integer, presetName As String, ByRef value As Double, ByRef primaryColor As TV_COLOR, ByRef secondaryColor As TV_COLOR)
        ' When this check fails, nothing runs and all three ByRef outputs stay exactly as the
        ' caller supplied them.
        If Protection.Strings.Check(2028) Then
            Select Case presetName
                Case Protection.Strings.GetString(128672)
                    value = Globals.RandomRange(0, 1)
                    ' Both gradients are sampled at the same 0..1 value, so the primary and
                    ' secondary colors stay paired.
                    primaryColor = GradientColor(Protection.Strings.GetString(128690), CSng(value), 0, 1)
                    secondaryColor = GradientColor(Protection.Strings.GetString(128724), CSng(value), 0, 1)
                Case Protection.Strings.GetString(128758)
                    value = Globals.RandomRange(0, 1)
                    primaryColor = GradientColor(Protection.Strings.GetString(128776), CSng(value), 0, 1)
                    secondaryColor = GradientColor(Protection.Strings.GetString(128810), CSng(value), 0, 1)
                Case Protection.Strings.GetString(128844)
                    ' The color stays close to the particle's existing color, varied by 0.05. The
                    ' secondary color is left untouched.
                    primaryColor = ColorUtil.Vary(Globals.Particles(particleIndex).GetColor(), 0.05F)
                    value = Globals.RandomRange(20000000, 426000000)
                    ' The raw draw is rescaled with the same bounds it was drawn from.
                    value = Globals.MapRange(value, 20000000, 426000000, 0, 1)
                Case Protection.Strings.GetString(128860)
                    primaryColor = ColorUtil.Vary(ColorUtil.FromHSV(0.055555556F, 0.11F, 0.85F, 1.0F), 0.1F)
                    ' Rnd is uniform on [0,1), so the first branch is taken about 34% of the time.
                    ' Each of the other two gets roughly 0.66 × 0.5 = 33%.
                    If Rnd() > 0.66 Then
                        ' Both bounds are equal, so each branch yields one of three fixed figures.
                        value = Globals.RandomRange(1615000, 1615000)
                    ElseIf Rnd() > 0.5 Then
                        value = Globals.RandomRange(1800000, 1800000)
                    Else
                        value = Globals.RandomRange(2020000, 2020000)
                    End If
                    value = Globals.MapRange(value, 1615000, 2020000, 0, 1)

                Case Protection.Strings.GetString(128872)
                    ' Classification uses the particle's mass and radius. A result of 0 is treated
                    ' below as no match.
                    value = Globals.Planets.Classify(Globals.Particles(particleIndex).GetMass(), Globals.Particles(particleIndex).GetRadius())

                    ' A zero threshold only shows a message. Execution still falls through to
                    ' assign a random color.
                    If Globals.Planets.Threshold = 0 Then
                        Globals.Notifier.ShowMessage(Protection.Strings.GetString(128882))
                    ElseIf value = 0 Then
                        Globals.Notifier.ShowMessage(Globals.Particles(particleIndex).GetName() & Protection.Strings.GetString(128966))
                        ' No match falls back to ApplyDefaultPlanet and leaves early, before
                        ' primaryColor is assigned.
                        ApplyDefaultPlanet()
                        Exit Sub
                    End If
                    primaryColor = ColorUtil.RandomColor()
                Case Protection.Strings.GetString(129016)
                    ' About 20% of draws come from the wider upper band. The rest come from the
                    ' narrow lower band.
                    If Rnd() > 0.8 Then
                        value = Globals.RandomRange(129000000, 226000000)
                    Else
                        value = Globals.RandomRange(122500000, 129000000)
                    End If
                    value = Globals.MapRange(value, 122500000, 226000000, 0, 1)

                Case Protection.Strings.GetString(129034)
                    ' Int(Rnd()*7)+1 gives 1..7 with equal odds, so the ranged case 5–7 occurs
                    ' three times in seven.
                    Select Case CInt(Int(Rnd() * 7) + 1)
                        Case 1
                            value = 41900
                        Case 2
                            value = 53200
                        Case 3
                            value = 57200
                        Case 4
                            value = 62933
                        Case 5, 6, 7
                            value = Globals.RandomRange(53200, 57200)
                            ' This varies the color the caller passed in, not one computed here.
                            primaryColor = ColorUtil.Vary(primaryColor, 0.1F)
                    End Select
                    value = Globals.MapRange(value, 41900, 62933, 0, 1)
                Case Protection.Strings.GetString(129052)
                    ' CInt rounds, so Rnd()*28+1 can produce 1..29. Values 1 and 29 each get only
                    ' half a slot's odds, and 29 lands in Case Else.
                    Select Case CInt(Rnd() * 28 + 1)
                        Case 1, 2, 3
                            value = Globals.RandomRange(32000, 37850)
                        Case 4, 5
                            value = Globals.RandomRange(37000, 39500)
                        Case 6, 7
                            value = Globals.RandomRange(37850, 41350)
                        Case 8
                            value = 41837
                            ' Cases 8–19 pair a fixed value with a named color. Cases 16 and 17
                            ' share 48300 but differ in color.
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Red)
                        Case 9
                            value = 42234
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.OrangeRed)
                        Case 10
                            value = 42570
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Orange)
                        Case 11
                            value = 44718
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Yellow)
                        Case 12
                            value = 45661
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.YellowGreen)
                        Case 13
                            value = 47175
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Green)
                        Case 14
                            value = 47176
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Turquoise)
                        Case 15
                            value = 47627
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Blue)
                        Case 16
                            value = 48300
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Navy)
                        Case 17
                            value = 48300
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Purple)
                        Case 18
                            value = 50023
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Plum)
                        Case 19
                            value = 51149
                            primaryColor = ColorUtil.FromColor(System.Drawing.Color.Pink)
                        Case 20, 21, 22
                            value = Globals.RandomRange(66100, 69900)
                        Case 23, 24, 25, 26, 27, 28
                            value = Globals.RandomRange(86000, 103000)
                        Case Else
                            value = Globals.RandomRange(86000, 103000)
                    End Select
                    ' The mapping bounds 32000..103000 span every branch above, from the lowest
                    ' range start to the highest range end.
                    value = Globals.MapRange(value, 32000, 103000, 0, 1)
                Case Protection.Strings.GetString(129068)
                    value = Globals.RandomRange(74500000, 136780000)
                    ' Colors are sampled from the raw draw before it is rescaled, so the gradients
                    ' take the unscaled bounds.
                    primaryColor = GradientColor(Protection.Strings.GetString(129084), CSng(value), 74500000.0F, 136780000.0F)
                    secondaryColor = GradientColor(Protection.Strings.GetString(129118), CSng(value), 74500000.0F, 136780000.0F)

                    value = Globals.MapRange(value, 74500000, 136780000, 0, 1)


                    Exit Sub
                Case Else
                    ' Unrecognized preset names only log an error. All outputs keep their incoming
                    ' values.
                    Globals.Log.WriteError(Protection.Strings.GetString(129154), Nothing)
            End Select
        End If
    End Sub
#End Region

End Class

End Namespace
