' Small working replacement for AForge.Imaging.Textures, written from the program's calls: texture
' generators built on seeded octave noise, giving texture(y, x) values in 0..1, and the conversion
' of such a texture to an 8 bpp grayscale bitmap.
Namespace AForge.Imaging.Textures
    Public Interface ITextureGenerator
        Function Generate(width As Integer, height As Integer) As Single(,)
    End Interface

    Public NotInheritable Class TextureTools
        Public Shared Function ToBitmap(texture As Single(,)) As Bitmap
            Dim h = texture.GetLength(0), w = texture.GetLength(1), px(w * h - 1) As Integer
            For y = 0 To h - 1
                For x = 0 To w - 1
                    px(y * w + x) = Pixels.Gray(CInt(Math.Max(0, Math.Min(1, texture(y, x))) * 255))
                Next
            Next
            Return Pixels.Create(w, h, Drawing.Imaging.PixelFormat.Format8bppIndexed, px)
        End Function
    End Class

    ' Smoothly interpolated lattice noise summed over octaves; each generator takes a random area.
    Public MustInherit Class TextureGenerator
        Implements ITextureGenerator
        Private Shared ReadOnly rand As New Random()
        Private ReadOnly Offset As Integer

        Public Sub New()
            SyncLock rand
                Offset = rand.Next(5000)
            End SyncLock
        End Sub

        Public Function Generate(width As Integer, height As Integer) As Single(,) Implements ITextureGenerator.Generate
            Dim t(height - 1, width - 1) As Single
            For y = 0 To height - 1
                For x = 0 To width - 1
                    t(y, x) = CSng(Math.Max(0, Math.Min(1, Value(x, y, width, height))))
                Next
            Next
            Return t
        End Function

        Protected MustOverride Function Value(x As Integer, y As Integer, w As Integer, h As Integer) As Double

        ' Octave noise in about -1..1: frequency doubles and amplitude falls by persistence per octave.
        Protected Function Noise(x As Double, y As Double, octaves As Integer, persistence As Double, frequency As Double) As Double
            Dim sum = 0.0, amp = 1.0
            x += Offset : y += Offset
            For o = 0 To octaves - 1
                sum += Smooth(x * frequency, y * frequency) * amp
                frequency *= 2 : amp *= persistence
            Next
            Return sum
        End Function

        Private Shared Function Smooth(x As Double, y As Double) As Double
            Dim ix = CInt(Math.Floor(x)), iy = CInt(Math.Floor(y))
            Dim fx = x - ix, fy = y - iy
            fx = fx * fx * (3 - 2 * fx) : fy = fy * fy * (3 - 2 * fy)
            Dim a = Lattice(ix, iy) + (Lattice(ix + 1, iy) - Lattice(ix, iy)) * fx
            Dim b = Lattice(ix, iy + 1) + (Lattice(ix + 1, iy + 1) - Lattice(ix, iy + 1)) * fx
            Return a + (b - a) * fy
        End Function

        ' Hashed lattice value in -1..1.
        Private Shared Function Lattice(x As Integer, y As Integer) As Double
            Dim n = CUInt(x And &H7FFFFFFF) * 73856093UI Xor CUInt(y And &H7FFFFFFF) * 19349663UI
            n = (n << 13) Xor n
            n = n * (n * n * 15731UI + 789221UI) + 1376312589UI
            Return 1.0 - (n And &H7FFFFFFFUI) / 1073741824.0
        End Function
    End Class

    Public Class CloudsTexture
        Inherits TextureGenerator
        Protected Overrides Function Value(x As Integer, y As Integer, w As Integer, h As Integer) As Double
            Return 0.5 + Noise(x, y, 8, 0.65, 1 / 32.0) * 0.5
        End Function
    End Class

    ' Diagonal veins bent by noise.
    Public Class MarbleTexture
        Inherits TextureGenerator
        Protected Overrides Function Value(x As Integer, y As Integer, w As Integer, h As Integer) As Double
            Return Math.Abs(Math.Sin((x * 5.0 / w + y * 10.0 / h + Noise(x, y, 2, 0.65, 1 / 32.0)) * Math.PI))
        End Function
    End Class

    ' Growth rings around the centre, made irregular by noise.
    Public Class WoodTexture
        Inherits TextureGenerator
        Protected Overrides Function Value(x As Integer, y As Integer, w As Integer, h As Integer) As Double
            Dim dx = (x - w / 2) / w, dy = (y - h / 2) / h
            Return Math.Abs(Math.Sin((Math.Sqrt(dx * dx + dy * dy) + Noise(x, y, 8, 0.5, 1 / 32.0) * 0.05) * 12 * 2 * Math.PI))
        End Function
    End Class

    ' Dark paths where the noise crosses zero.
    Public Class LabyrinthTexture
        Inherits TextureGenerator
        Protected Overrides Function Value(x As Integer, y As Integer, w As Integer, h As Integer) As Double
            Return Math.Abs(Noise(x, y, 1, 0.65, 1 / 16.0)) * 4
        End Function
    End Class

    ' Crossing threads: two sine weaves, shaded by noise.
    Public Class TextileTexture
        Inherits TextureGenerator
        Protected Overrides Function Value(x As Integer, y As Integer, w As Integer, h As Integer) As Double
            Dim n = Noise(x, y, 3, 0.65, 1 / 8.0) * 0.25
            Return (Math.Abs(Math.Sin(x * Math.PI / 4 + n)) + Math.Abs(Math.Sin(y * Math.PI / 4 + n))) / 2 * (0.8 + n)
        End Function
    End Class
End Namespace
