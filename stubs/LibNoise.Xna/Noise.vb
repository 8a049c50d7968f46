' Small working replacement for LibNoise.Xna, written from the program's calls: 3D gradient noise
' (Perlin), ridged multifractal noise, the sum of two modules, and 2D maps sampled from a module
' over a longitude/latitude range on the unit sphere.
Namespace LibNoise.Xna
    Public MustInherit Class ModuleBase
        Public MustOverride Function GetValue(x As Double, y As Double, z As Double) As Double

        ' Gradient noise in about -1..1: each lattice corner gets one of 12 edge gradients from a
        ' seeded hash, and the corner dot products are blended with a quintic fade.
        Protected Shared Function GradientNoise(x As Double, y As Double, z As Double, seed As Integer) As Double
            Dim ix = CInt(Math.Floor(x)), iy = CInt(Math.Floor(y)), iz = CInt(Math.Floor(z))
            Dim fx = x - ix, fy = y - iy, fz = z - iz
            Dim u = Fade(fx), v = Fade(fy), w = Fade(fz)
            Dim c(7) As Double
            For i = 0 To 7
                Dim dx = i And 1, dy = (i >> 1) And 1, dz = (i >> 2) And 1
                c(i) = Corner(Hash(ix + dx, iy + dy, iz + dz, seed), fx - dx, fy - dy, fz - dz)
            Next
            Dim x0 = Lerp(Lerp(c(0), c(1), u), Lerp(c(2), c(3), u), v)
            Dim x1 = Lerp(Lerp(c(4), c(5), u), Lerp(c(6), c(7), u), v)
            Return Lerp(x0, x1, w)
        End Function

        Private Shared Function Fade(t As Double) As Double
            Return t * t * t * (t * (t * 6 - 15) + 10)
        End Function

        Private Shared Function Lerp(a As Double, b As Double, t As Double) As Double
            Return a + (b - a) * t
        End Function

        Private Shared Function Hash(x As Integer, y As Integer, z As Integer, seed As Integer) As Integer
            Dim n = x * 1619 + y * 31337 + z * 6971 + seed * 1013
            n = (n >> 13) Xor n
            n = n * (n * n * 60493 + 19990303) + 1376312589
            Return (n >> 8) And &HFFFF
        End Function

        Private Shared Function Corner(h As Integer, x As Double, y As Double, z As Double) As Double
            Select Case h Mod 12
                Case 0 : Return x + y
                Case 1 : Return -x + y
                Case 2 : Return x - y
                Case 3 : Return -x - y
                Case 4 : Return x + z
                Case 5 : Return -x + z
                Case 6 : Return x - z
                Case 7 : Return -x - z
                Case 8 : Return y + z
                Case 9 : Return -y + z
                Case 10 : Return y - z
                Case Else : Return -y - z
            End Select
        End Function
    End Class

    Public Class Noise2D
        Private ReadOnly data As Single(,)
        Private ReadOnly generator As ModuleBase

        Public Sub New(width As Integer, height As Integer, generator As ModuleBase)
            If width <= 0 OrElse height <= 0 Then Throw New ArgumentOutOfRangeException("width")
            data = New Single(width - 1, height - 1) {}
            Me.generator = generator
        End Sub

        Default Public Property Item(x As Integer, y As Integer) As Single
            Get
                Return data(x, y)
            End Get
            Set(value As Single)
                data(x, y) = value
            End Set
        End Property

        ' Angles in degrees: row y runs from south to north, column x from west to east.
        Public Sub GenerateSpherical(south As Double, north As Double, west As Double, east As Double)
            If east <= west OrElse north <= south Then Throw New ArgumentException("Invalid east/west or north/south range.")
            Dim w = data.GetLength(0), h = data.GetLength(1), d = Math.PI / 180
            For x = 0 To w - 1
                Dim lon = (west + x * (east - west) / w) * d
                For y = 0 To h - 1
                    Dim lat = (south + y * (north - south) / h) * d, r = Math.Cos(lat)
                    data(x, y) = CSng(generator.GetValue(r * Math.Cos(lon), Math.Sin(lat), r * Math.Sin(lon)))
                Next
            Next
        End Sub
    End Class
End Namespace

Namespace LibNoise.Xna.Generator
    ' Octaves of gradient noise: frequency 1, lacunarity 2, persistence 0.5, 6 octaves.
    Public Class Perlin
        Inherits ModuleBase
        Public Property Seed As Integer
        Public Overrides Function GetValue(x As Double, y As Double, z As Double) As Double
            Dim value = 0.0, amp = 1.0
            For o = 0 To 5
                value += GradientNoise(x, y, z, Seed + o) * amp
                x *= 2 : y *= 2 : z *= 2 : amp *= 0.5
            Next
            Return value
        End Function
    End Class

    ' Ridged multifractal: frequency 1, lacunarity 2, 6 octaves, offset 1, gain 2, octave weights
    ' 2^-octave; ridges where the noise crosses zero, each octave weighted by the previous signal.
    Public Class RiggedMultifractal
        Inherits ModuleBase
        Public Property Seed As Integer
        Public Overrides Function GetValue(x As Double, y As Double, z As Double) As Double
            Dim value = 0.0, weight = 1.0, spectral = 1.0
            For o = 0 To 5
                Dim signal = 1 - Math.Abs(GradientNoise(x, y, z, Seed + o))
                signal *= signal * weight
                weight = Math.Max(0, Math.Min(1, signal * 2))
                value += signal * spectral
                x *= 2 : y *= 2 : z *= 2 : spectral *= 0.5
            Next
            Return value * 1.25 - 1
        End Function
    End Class
End Namespace

Namespace LibNoise.Xna.Operator
    Public Class Add
        Inherits ModuleBase
        Private ReadOnly lhs, rhs As ModuleBase
        Public Sub New(lhs As ModuleBase, rhs As ModuleBase)
            Me.lhs = lhs : Me.rhs = rhs
        End Sub
        Public Overrides Function GetValue(x As Double, y As Double, z As Double) As Double
            Return lhs.GetValue(x, y, z) + rhs.GetValue(x, y, z)
        End Function
    End Class
End Namespace
