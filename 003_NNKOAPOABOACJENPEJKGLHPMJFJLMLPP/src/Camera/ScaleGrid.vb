' Draws the wireframe reference overlays for the 3D view as line segments through
' Core.Screen2D.Draw_Line3D: a zoom-dependent grid, concentric scale rings, body markers and
' simple shapes. A Fader drives visibility, and the Enabled property starts it fading in or out.
' DrawGrid takes its brightness from Core.Grid's fader and turns it into line opacity.
' DrawScaleRings, DrawBodyMarker and DrawWireSphere convert world values with Core.Scale.ToRender
' and ToRenderDistance, while DrawCircle, DrawRing, DrawSquare, DrawBox and DrawLine take values
' already in render space. Most drawing methods first ask DrawSettings.Current.Allows with their
' own code, and DrawRing is built from DrawCircle plus DrawSquare, which in turn draws through
' DrawBox.
Imports MTV3D65
Imports Maths

Namespace Camera
Public Class ScaleGrid

    ''' <summary>
    ''' Animated visibility for the overlay. The Enabled setter starts it fading in or out, and its
    ''' Value later scales line opacity.
    ''' </summary>
    Public Fade As Fader
    Private mEnabled As Boolean

    ''' <summary>
    ''' Startup.Instance.EnsureInitialized runs before the fader is built. The fader is then given a
    ''' one-unit duration and reset, so a new grid starts from the fader's reset state rather than
    ''' mid-fade.
    ''' </summary>
    Public Sub New()
        Startup.Instance.EnsureInitialized()
        Fade = New Fader()
        Fade.SetDuration(1.0F)
        Fade.Reset()
    End Sub

    Public Sub Toggle()
        Enabled = Not Enabled
    End Sub

    Public Sub Show()
        Enabled = True
    End Sub

    Public Sub Hide()
        Enabled = False
    End Sub

    ''' <summary>
    ''' mEnabled changes at once, while the visible change is left to the fader. Toggle, Show and
    ''' Hide all route through this setter.
    ''' </summary>
    Public Property Enabled As Boolean
        Get
            Return mEnabled
        End Get
        Set(value As Boolean)
            ' Every assignment restarts a fade, even one that repeats the current value, because
            ' the setter does not compare the old and new values.
            mEnabled = value

            If (mEnabled) Then
                Fade.FadeIn()
            Else
                Fade.FadeOut()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Gives 10 raised to one more than the floored base-10 logarithm. For 250, Log10 is about 2.4,
    ''' the floor is 2, and the result is 1000. An exact power such as 100 gives 1000, not 100. Zero
    ''' gives 0 because Log10 returns negative infinity, and a negative input gives NaN.
    ''' </summary>
    Private Shared Function NextPowerOfTen(value As Double) As Double
        Dim result As Double = System.Math.Pow(10, System.Math.Floor(System.Math.Log10(value)) + 1)
        Return result
    End Function

    ''' <summary>
    ''' Keeps the digits of the value as a fraction of NextPowerOfTen(value). For 1234 with 2
    ''' digits, the magnitude is 10000, 0.1234 rounds to 0.12, and the result is 1200. Math.Round's
    ''' default midpoint rule applies.
    ''' </summary>
    Private Shared Function RoundToMagnitude(value As Double, digits As Integer) As Double
        Dim magnitude As Double = System.Math.Pow(10, System.Math.Floor(System.Math.Log10(value)) + 1)
        Return magnitude * System.Math.Round(value / magnitude, digits)
    End Function

    ''' <summary>
    ''' Drops everything below the given number of significant digits. For 1234 with 2 digits, the
    ''' exponent is 3 + 1 - 2 = 2, so the magnitude is 100, Truncate(12.34) is 12, and the result is
    ''' 1200. Truncation always moves toward zero instead of rounding.
    ''' </summary>
    Private Shared Function TruncateToSignificant(value As Double, digits As Integer) As Double
        Dim magnitude As Double = System.Math.Pow(10, (System.Math.Floor(System.Math.Log10(value)) + 1 - digits))
        Return magnitude * System.Math.Truncate(value / magnitude)
    End Function

    ''' <summary>
    ''' Both points must already be in render space. The double coordinates are narrowed to Single
    ''' for the engine call.
    ''' </summary>
    Public Sub DrawLine(startPoint As DVector3, endPoint As DVector3, color As Integer)
        Core.Screen2D.Draw_Line3D(CSng(startPoint.X), CSng(startPoint.Y), CSng(startPoint.Z), CSng(endPoint.X), CSng(endPoint.Y), CSng(endPoint.Z), color)
    End Sub

    ''' <summary>
    ''' Drops a marker from the body onto the horizontal plane at planePoint.Y. It draws a circle
    ''' 10% wider than the body's radius at the projected point, plus a connecting line from the
    ''' body down to it. Opacity scales with alpha.
    ''' </summary>
    Public Sub DrawBodyMarker(body As Body, planePoint As DVector3, vector As TV_3DVECTOR, alpha As Double)
        If (DrawSettings.Current.Allows(1408)) Then
            ' Keeps the body's X and Z but takes its height from planePoint, so the marker sits
            ' directly below or above the body.
            Dim octreeCurrentPoint As DVector3 = New DVector3(body.Position.X, planePoint.Y, body.Position.Z)
            DrawCircle(Core.Scale.ToRender(octreeCurrentPoint), Core.Scale.ToRenderDistance(body.Radius * 1.1), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, CSng(1 * alpha)))
            DrawLine(Core.Scale.ToRender(body.Position), Core.Scale.ToRender(octreeCurrentPoint), ColorUtil.HSVA(1.0F, 0.0F, 1.0F, CSng(1 * alpha)))

        End If
    End Sub

    ''' <summary>
    ''' Draws three decades of concentric rings around position, sized from the visible view width
    ''' there, plus eight fading spokes. The outer and inner decades crossfade, so the ring set
    ''' changes smoothly as the view distance passes a power of ten.
    ''' </summary>
    Public Sub DrawScaleRings(position As DVector3, vector As TV_3DVECTOR, alpha As Double)
        If (DrawSettings.Current.Allows(1412)) Then
            ' Twice the world-space width visible at the position for the camera's field of view.
            ' This drives both the ring decade and the spoke length.
            Dim distance As Double = Core.Scale.ToWorldDistance(Core.Scale.ViewWidth(Core.Scale.ToView(position), CSng(Core.ViewCamera.FieldOfView()))) * 2.0

            Dim sphere2 As Double

            ' Worked example: if distance / 10 is 250, rounded is 250 and magnitude is 1000. After
            ' the halving below, they become 125 and 500.
            Dim rounded As Double = RoundToMagnitude(distance / 10, 2)
            Dim magnitude As Double = NextPowerOfTen(distance / 10)
            magnitude *= 0.5
            rounded *= 0.5

            ' Remap's arguments take magnitude - rounded from 0..magnitude onto 0..1, which is 375
            ' of 500 in the example. The second call swaps the output range, so the outer decade
            ' fades in as rounded nears magnitude.
            sphere2 = Core.Remap(magnitude - rounded, 0, magnitude, 0, 1)
            sphere2 = Core.Remap(sphere2, 0, 1, 1, 0)
            sphere2 *= alpha
            ' Outer decade: four dim rings at 20, 40, 60 and 80 times magnitude, then a bright
            ' ring at 100 times magnitude.
            For x As Integer = 2 To 8 Step 2
                DrawCircle(Core.Scale.ToRender(position), Core.Scale.ToRenderDistance(magnitude * 10 * x), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 0.2F, CSng(sphere2)))
            Next

            DrawCircle(Core.Scale.ToRender(position), Core.Scale.ToRenderDistance(magnitude * 10 * 10), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, CSng(sphere2)))

            Dim starting As DVector3 = Core.Scale.ToRender(position)

            Dim radius As Single = Core.Scale.ToRenderDistance(distance)

            Dim curveLength As Single = 8.0F

            Dim curveStart As Integer = ColorUtil.HSVA(1.0F, 0.0F, 1.0F, CSng(0.5 * alpha))
            Dim curveEnd As Integer = ColorUtil.HSVA(1.0F, 0.0F, 1.0F, 0.0F)

            ' Eight spokes at 45-degree steps reach the full distance radius. Each one is drawn
            ' with a start color at half alpha and an end color with zero alpha.
            For N As Integer = 1 To CInt(curveLength)
                Dim positionNext2 As DVector3 = Core.PointOnSphere(starting, CDbl(radius), 360.0F / curveLength * N, 0.0F)
                Core.Screen2D.Draw_Line3D(CSng(starting.X), CSng(starting.Y), CSng(starting.Z), CSng(positionNext2.X), CSng(positionNext2.Y), CSng(positionNext2.Z), curveStart, curveEnd)

            Next

            ' The middle decade is always drawn at full alpha, with rings at 2 to 8 times
            ' magnitude and a bright ring at magnitude * 10.
            sphere2 = 1 * alpha

            For x As Integer = 2 To 8 Step 2
                DrawCircle(Core.Scale.ToRender(position), Core.Scale.ToRenderDistance(magnitude * x), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 0.2F, CSng(sphere2)))
            Next
            DrawCircle(Core.Scale.ToRender(position), Core.Scale.ToRenderDistance(magnitude * 10), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, CSng(sphere2)))

            ' Inner decade opacity uses the un-flipped remap, so it is the complement of the outer
            ' decade's value and the two swap prominence together.
            sphere2 = Core.Remap(magnitude - rounded, 0, magnitude, 0, 1)
            sphere2 *= alpha

            For x As Integer = 2 To 8 Step 2
                DrawCircle(Core.Scale.ToRender(position), Core.Scale.ToRenderDistance(magnitude * 0.1 * x), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 0.2F, CSng(sphere2)))
            Next

            DrawCircle(Core.Scale.ToRender(position), Core.Scale.ToRenderDistance(magnitude * 0.1 * 10), 50.0F, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, CSng(sphere2)))


        End If
    End Sub

    ''' <summary>
    ''' Draws only while the grid setting is on, the shared grid fader is still visible, or the user
    ''' is zooming or scrolling, so the grid stays up during navigation and while fading out.
    ''' </summary>
    Public Sub DrawGrid()
        If DrawSettings.Current.Allows(1416) AndAlso (Core.Settings.ShowGrid Or Core.Grid.Fade.IsVisible() Or Core.Controls.IsZooming() Or Core.Controls.IsScrolling) Then

            Dim focus As DVector3 = Core.View.Center
            Dim center As DVector3 = Core.Scale.ToRender(focus)

            Dim brightness As Single = Core.Grid.Fade.Value()

            ' Axis and ring lines use 30% of the fade brightness. The orbit rings in the last
            ' branch use 15%.
            Dim transparency As Single = CSng(0.3 * brightness)

            Dim zoom As Double = Core.View.Zoom

            ' The zoom tests run in ascending order, so each branch covers only zooms at or above
            ' the previous threshold. Reordering them would make the smaller-zoom branches
            ' unreachable.
            If zoom < 2.081E-18 Then
                ' Same rings and axes as the next branch, but every world radius is multiplied by
                ' 100.
                Dim factor As Double = 100
                Dim origin As DVector3 = Core.Scale.ToRender(New DVector3(0, 0, 0))
                Dim segments As Integer = 50
                Dim radius As Single = Core.Scale.ToRenderDistance(2.365182618145E+20 * factor)
                ' The X, Y and Z axes are drawn from the world origin in red, green and blue. Each
                ' is 10 times the first ring's render radius long, while the rings themselves stay
                ' centred on the view focus.
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X + 10.0F * radius), CSng(origin.Y), CSng(origin.Z), Core.Globals3D.RGBA(1.0F, 0.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X), CSng(origin.Y + 10.0F * radius), CSng(origin.Z), Core.Globals3D.RGBA(0.0F, 1.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X), CSng(origin.Y), CSng(origin.Z + 10.0F * radius), Core.Globals3D.RGBA(0.0F, 0.0F, 1.0F, transparency))
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+16 * factor)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+17 * factor)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(4.73036523629E+20 * factor)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+20 * factor)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
            ElseIf zoom < 2.081E-16 Then
                Dim origin As DVector3 = Core.Scale.ToRender(New DVector3(0, 0, 0))
                Dim segments As Integer = 50
                Dim radius As Single = Core.Scale.ToRenderDistance(2.365182618145E+20)
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X + 10.0F * radius), CSng(origin.Y), CSng(origin.Z), Core.Globals3D.RGBA(1.0F, 0.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X), CSng(origin.Y + 10.0F * radius), CSng(origin.Z), Core.Globals3D.RGBA(0.0F, 1.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X), CSng(origin.Y), CSng(origin.Z + 10.0F * radius), Core.Globals3D.RGBA(0.0F, 0.0F, 1.0F, transparency))
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+16)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+17)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(4.73036523629E+20)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+20)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
            ElseIf zoom < 6.8E-16 Then
                ' Smaller world radii than the branches above, with three rings around the focus
                ' and axes at the world origin scaled from the first ring.
                Dim origin As DVector3 = Core.Scale.ToRender(New DVector3(0, 0, 0))
                Dim segments As Integer = 50
                Dim radius As Single = Core.Scale.ToRenderDistance(9.46073047258E+15)
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X + 10.0F * radius), CSng(origin.Y), CSng(origin.Z), Core.Globals3D.RGBA(1.0F, 0.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X), CSng(origin.Y + 10.0F * radius), CSng(origin.Z), Core.Globals3D.RGBA(0.0F, 1.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(origin.X), CSng(origin.Y), CSng(origin.Z), CSng(origin.X), CSng(origin.Y), CSng(origin.Z + 10.0F * radius), Core.Globals3D.RGBA(0.0F, 0.0F, 1.0F, transparency))
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(4.73036523629E+16)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
                radius = Core.Scale.ToRenderDistance(9.46073047258E+16)
                DrawRing(center, radius, segments, Core.Globals3D.RGBA(1.0F, 1.0F, 1.0F, transparency))
            Else
                ' axisLength is a tenth of astronomicalUnit, so the axes drawn 10 times axisLength
                ' long reach one astronomicalUnit from the view centre.
                Dim axisLength As Single = Core.Scale.ToRenderDistance(14959787069.1)
                Dim astronomicalUnit As Single = Core.Scale.ToRenderDistance(149597870691.0)
                Dim orbitAlpha As Single = CSng(0.15 * brightness)
                Dim segments As Integer = 50
                ' Ring radii after this first one are multiples of the render-space
                ' astronomicalUnit. All rings are centred on the view focus, not the world origin.
                DrawRing(center, Core.Scale.ToRenderDistance(384403000.0), segments, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 0.39), segments, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 0.72), segments, ColorUtil.HSVA(0.16666667F, transparency, 1.0F, orbitAlpha))
                DrawRing(center, astronomicalUnit * 1.0F, segments, ColorUtil.HSVA(0.6111111F, 0.6F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 1.52), segments, ColorUtil.HSVA(0.041666668F, 0.6F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 5.2), segments, ColorUtil.HSVA(0.125F, 0.6F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 9.54), segments, ColorUtil.HSVA(0.15277778F, 0.6F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 19.18), segments, ColorUtil.HSVA(0.5F, 0.6F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 30.06), segments, ColorUtil.HSVA(0.6944444F, 0.6F, 1.0F, orbitAlpha))
                DrawRing(center, CSng(astronomicalUnit * 39.52), segments, ColorUtil.HSVA(1.0F, 0.0F, 1.0F, orbitAlpha))
                ' Unlike the other branches, the axes here start at the view centre rather than
                ' the world origin.
                Dim offset As DVector3 = center
                Core.Screen2D.Draw_Line3D(CSng(offset.X), CSng(offset.Y), CSng(offset.Z), CSng(offset.X + 10.0F * axisLength), CSng(offset.Y), CSng(offset.Z), Core.Globals3D.RGBA(1.0F, 0.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(offset.X), CSng(offset.Y), CSng(offset.Z), CSng(offset.X), CSng(offset.Y + 10.0F * axisLength), CSng(offset.Z), Core.Globals3D.RGBA(0.0F, 1.0F, 0.0F, transparency))
                Core.Screen2D.Draw_Line3D(CSng(offset.X), CSng(offset.Y), CSng(offset.Z), CSng(offset.X), CSng(offset.Y), CSng(offset.Z + 10.0F * axisLength), Core.Globals3D.RGBA(0.0F, 0.0F, 1.0F, transparency))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three great circles of segs segments each: one varying the first angle, one varying the
    ''' second, and one varying the second with the first fixed at 90 degrees. center and radius are
    ''' world values and are converted to render space here.
    ''' </summary>
    Public Sub DrawWireSphere(center As DVector3, radius As Double, segs As Integer, color As Integer)
        If (DrawSettings.Current.Allows(1420)) Then Return

        Dim aPosition As DVector3 = Core.Scale.ToRender(center)
        Dim renderRadius As Single = Core.Scale.ToRenderDistance(radius)

        ' Starts at the angle-zero point so the last segment, at 360 degrees, returns to it and
        ' closes the loop.
        Dim positionNext As DVector3 = Core.PointOnSphere(aPosition, CDbl(renderRadius), 0.0F, 0.0F)

        For N As Integer = 1 To segs
            Dim positionNext2 As DVector3 = Core.PointOnSphere(aPosition, CDbl(renderRadius), 360 / segs * N, 0.0)

            Core.Screen2D.Draw_Line3D(CSng(positionNext.X), CSng(positionNext.Y), CSng(positionNext.Z), CSng(positionNext2.X), CSng(positionNext2.Y), CSng(positionNext2.Z), color)

            positionNext = positionNext2
        Next

        positionNext = Core.PointOnSphere(aPosition, CDbl(renderRadius), 0.0F, 0.0F)

        For N As Integer = 1 To segs
            Dim positionNext2 As DVector3 = Core.PointOnSphere(aPosition, CDbl(renderRadius), 0.0, 360 / segs * N)

            Core.Screen2D.Draw_Line3D(CSng(positionNext.X), CSng(positionNext.Y), CSng(positionNext.Z), CSng(positionNext2.X), CSng(positionNext2.Y), CSng(positionNext2.Z), color)

            positionNext = positionNext2
        Next

        positionNext = Core.PointOnSphere(aPosition, CDbl(renderRadius), 90.0F, 0.0F)

        For N As Integer = 1 To segs
            Dim positionNext2 As DVector3 = Core.PointOnSphere(aPosition, CDbl(renderRadius), 90.0, 360 / segs * N)

            Core.Screen2D.Draw_Line3D(CSng(positionNext.X), CSng(positionNext.Y), CSng(positionNext.Z), CSng(positionNext2.X), CSng(positionNext2.Y), CSng(positionNext2.Z), color)

            positionNext = positionNext2
        Next
    End Sub

    ''' <summary>
    ''' center and radius must be in render space. Only the first PointOnSphere angle varies,
    ''' tracing one circle in segs steps; 50 segments give 7.2-degree steps. A segs of zero or less
    ''' draws nothing because the loop never runs. segs is rounded with CInt for the count but used
    ''' unrounded in the angle step.
    ''' </summary>
    Public Sub DrawCircle(center As DVector3, radius As Single, segs As Single, color As Integer)
        If (DrawSettings.Current.Allows(1424)) Then
            Dim positionNext As DVector3 = Core.PointOnSphere(center, CDbl(radius), 0.0F, 0.0F)

            For N As Integer = 1 To CInt(segs)
                Dim positionNext2 As DVector3 = Core.PointOnSphere(center, CDbl(radius), 360.0F / segs * N, 0.0F)

                Core.Screen2D.Draw_Line3D(CSng(positionNext.X), CSng(positionNext.Y), CSng(positionNext.Z), CSng(positionNext2.X), CSng(positionNext2.Y), CSng(positionNext2.Z), color)

                positionNext = positionNext2
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws all twelve edges of the axis-aligned box with opposite corners a and b. There are
    ''' three edges from a, three from b, and six joining the remaining corners.
    ''' </summary>
    Public Sub DrawBox(a As DVector3, b As DVector3, color As Integer)
        If Not (DrawSettings.Current.Allows(1428)) Then Return
        Core.Screen2D.Draw_Line3D(CSng(a.X), CSng(a.Y), CSng(a.Z), CSng(b.X), CSng(a.Y), CSng(a.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(a.X), CSng(a.Y), CSng(a.Z), CSng(a.X), CSng(b.Y), CSng(a.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(a.X), CSng(a.Y), CSng(a.Z), CSng(a.X), CSng(a.Y), CSng(b.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(b.Y), CSng(b.Z), CSng(a.X), CSng(b.Y), CSng(b.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(b.Y), CSng(b.Z), CSng(b.X), CSng(a.Y), CSng(b.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(b.Y), CSng(b.Z), CSng(b.X), CSng(b.Y), CSng(a.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(a.X), CSng(b.Y), CSng(b.Z), CSng(a.X), CSng(a.Y), CSng(b.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(a.Y), CSng(b.Z), CSng(a.X), CSng(a.Y), CSng(b.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(a.Y), CSng(b.Z), CSng(b.X), CSng(a.Y), CSng(a.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(b.Y), CSng(a.Z), CSng(b.X), CSng(a.Y), CSng(a.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(a.X), CSng(b.Y), CSng(b.Z), CSng(a.X), CSng(b.Y), CSng(a.Z), color)
        Core.Screen2D.Draw_Line3D(CSng(b.X), CSng(b.Y), CSng(a.Z), CSng(a.X), CSng(b.Y), CSng(a.Z), color)
    End Sub


    ''' <summary>
    ''' Both corners share center.Y, so the flat box's vertical edges have zero length and what
    ''' shows is a square in the XZ plane with half-side size. It has no draw-setting check of its
    ''' own; DrawBox's check applies.
    ''' </summary>
    Public Sub DrawSquare(center As DVector3, size As Single, color As Integer)
        Dim o1 = center
        Dim o2 = center

        o1.X = center.X + size
        o1.Y = center.Y
        o1.Z = center.Z + size

        o2.X = center.X - size
        o2.Y = center.Y
        o2.Z = center.Z - size
        DrawBox(o1, o2, color)
    End Sub

    ''' <summary>
    ''' The circle of radius r is inscribed in a square of half-side r. Both shapes are drawn in the
    ''' same horizontal plane around a render-space center.
    ''' </summary>
    Public Sub DrawRing(center As DVector3, radius As Single, segs As Single, color As Integer)
        DrawCircle(center, radius, segs, color)
        DrawSquare(center, radius, color)
    End Sub


End Class
End Namespace
