' Small working replacement for AForge.Imaging.Filters, written from the program's calls: channel
' extract/replace, invert, linear levels, bilinear rotation, polar transforms and filter sequences,
' all computed on the bitmap's pixel data.
Imports System.Drawing.Imaging

Namespace AForge.Imaging.Filters
    Public Interface IFilter
        Function Apply(image As Bitmap) As Bitmap
    End Interface

    Public Class FiltersSequence
        Inherits ObjectModel.Collection(Of IFilter)
        Implements IFilter
        ' Each filter works on the previous one's result; the source image is left as it is.
        Public Function Apply(image As Bitmap) As Bitmap Implements IFilter.Apply
            If Count = 0 Then Throw New ApplicationException("No filters in the sequence.")
            Dim result = image
            For Each f In Me
                Dim nextImage = f.Apply(result)
                If result IsNot image Then result.Dispose()
                result = nextImage
            Next
            Return result
        End Function
    End Class

    ' Filters that change the pixels of the image itself.
    Public MustInherit Class BaseInPlaceFilter
        Protected MustOverride Function Process(px As Integer(), image As Bitmap) As Integer()
        Public Sub ApplyInPlace(image As Bitmap)
            Pixels.Write(image, Process(Pixels.Read(image), image))
        End Sub
    End Class

    Public Class ExtractChannel
        Public Property Channel As Short
        Public Sub New(channel As Short)
            Me.Channel = channel
        End Sub
        ' Returns an 8 bpp grayscale image of the channel.
        Public Function Apply(image As Bitmap) As Bitmap
            If Channel = RGB.A AndAlso Not System.Drawing.Image.IsAlphaPixelFormat(image.PixelFormat) Then Throw New ArgumentException("Alpha can be extracted only from an image with alpha.")
            Dim px = Pixels.Read(image), s = Channel * 8
            For i = 0 To px.Length - 1
                px(i) = Pixels.Gray((px(i) >> s) And 255)
            Next
            Return Pixels.Create(image.Width, image.Height, PixelFormat.Format8bppIndexed, px)
        End Function
    End Class

    Public Class ReplaceChannel
        Inherits BaseInPlaceFilter
        Public Property Channel As Short
        Public Property ChannelImage As Bitmap
        Public Sub New(channel As Short, channelImage As Bitmap)
            Me.Channel = channel : Me.ChannelImage = channelImage
        End Sub
        ' The channel takes the channel image's gray (red) values; sizes must match.
        Protected Overrides Function Process(px As Integer(), image As Bitmap) As Integer()
            If ChannelImage.Width <> image.Width OrElse ChannelImage.Height <> image.Height Then Throw New ArgumentException("Channel image size does not match source image size.")
            If Channel = RGB.A AndAlso Not System.Drawing.Image.IsAlphaPixelFormat(image.PixelFormat) Then Throw New ArgumentException("Alpha can be replaced only in an image with alpha.")
            Dim ch = Pixels.Read(ChannelImage), s = Channel * 8, m = Not (255 << s)
            For i = 0 To px.Length - 1
                px(i) = (px(i) And m) Or (((ch(i) >> 16) And 255) << s)
            Next
            Return px
        End Function
    End Class

    Public Class Invert
        Inherits BaseInPlaceFilter
        Protected Overrides Function Process(px As Integer(), image As Bitmap) As Integer()
            For i = 0 To px.Length - 1
                px(i) = px(i) Xor &HFFFFFF
            Next
            Return px
        End Function
    End Class

    ' Stretches the Input range of every colour channel to 0..255.
    Public Class LevelsLinear
        Inherits BaseInPlaceFilter
        Public Property Input As New IntRange(0, 255)
        Protected Overrides Function Process(px As Integer(), image As Bitmap) As Integer()
            Dim map(255) As Integer, lo = Input.Min, hi = Input.Max
            Dim k = If(hi > lo, 255.0 / (hi - lo), 0.0)
            For v = 0 To 255
                map(v) = If(v <= lo, 0, If(v >= hi, 255, CInt(Math.Floor(k * (v - lo)))))
            Next
            For i = 0 To px.Length - 1
                Dim p = px(i)
                px(i) = (p And &HFF000000) Or (map((p >> 16) And 255) << 16) Or (map((p >> 8) And 255) << 8) Or map(p And 255)
            Next
            Return px
        End Function
    End Class

    ' Filters that build a new image by sampling the source at computed points.
    Public MustInherit Class BaseTransformationFilter
        Implements IFilter
        Protected MustOverride Function NewSize(w As Integer, h As Integer) As Size
        ' Source point for a destination pixel.
        Protected MustOverride Sub Map(x As Integer, y As Integer, w As Integer, h As Integer, nw As Integer, nh As Integer, ByRef sx As Double, ByRef sy As Double)

        Public Function Apply(image As Bitmap) As Bitmap Implements IFilter.Apply
            Dim w = image.Width, h = image.Height, sz = NewSize(w, h)
            Dim src = Pixels.Read(image), dst(sz.Width * sz.Height - 1) As Integer
            Dim sx, sy As Double
            For y = 0 To sz.Height - 1
                For x = 0 To sz.Width - 1
                    Map(x, y, w, h, sz.Width, sz.Height, sx, sy)
                    dst(y * sz.Width + x) = Sample(src, w, h, sx, sy)
                Next
            Next
            Return Pixels.Create(sz.Width, sz.Height, image.PixelFormat, dst)
        End Function

        ' Bilinear sample; points outside the image are black.
        Private Shared Function Sample(px As Integer(), w As Integer, h As Integer, sx As Double, sy As Double) As Integer
            If Double.IsNaN(sx) OrElse sx < 0 OrElse sy < 0 OrElse sx > w - 1 OrElse sy > h - 1 Then Return &HFF000000
            Dim x0 = CInt(Math.Floor(sx)), y0 = CInt(Math.Floor(sy))
            Dim x1 = Math.Min(x0 + 1, w - 1), y1 = Math.Min(y0 + 1, h - 1)
            Dim fx = sx - x0, fy = sy - y0, r = 0
            For s = 0 To 24 Step 8
                Dim top = ((px(y0 * w + x0) >> s) And 255) * (1 - fx) + ((px(y0 * w + x1) >> s) And 255) * fx
                Dim bottom = ((px(y1 * w + x0) >> s) And 255) * (1 - fx) + ((px(y1 * w + x1) >> s) And 255) * fx
                r = r Or (CInt(top * (1 - fy) + bottom * fy) << s)
            Next
            Return r
        End Function
    End Class

    ' Rotates counter-clockwise by an angle in degrees; the new image holds the whole rotated one.
    Public Class RotateBilinear
        Inherits BaseTransformationFilter
        Public Property Angle As Double
        Public Sub New(angle As Double)
            Me.Angle = angle
        End Sub
        Protected Overrides Function NewSize(w As Integer, h As Integer) As Size
            Dim a = Angle * Math.PI / 180, c = Math.Abs(Math.Cos(a)), s = Math.Abs(Math.Sin(a))
            Return New Size(CInt(w * c + h * s), CInt(w * s + h * c))
        End Function
        Protected Overrides Sub Map(x As Integer, y As Integer, w As Integer, h As Integer, nw As Integer, nh As Integer, ByRef sx As Double, ByRef sy As Double)
            Dim a = Angle * Math.PI / 180, c = Math.Cos(a), s = Math.Sin(a)
            Dim dx = x - (nw - 1) / 2, dy = y - (nh - 1) / 2
            sx = c * dx - s * dy + (w - 1) / 2
            sy = s * dx + c * dy + (h - 1) / 2
        End Sub
    End Class

    ' Wraps the rectangle around its centre: columns become angles, rows become radii from the
    ' centre outwards. The result has the source's size.
    Public Class TransformToPolar
        Inherits BaseTransformationFilter
        Protected Overrides Function NewSize(w As Integer, h As Integer) As Size
            Return New Size(w, h)
        End Function
        Protected Overrides Sub Map(x As Integer, y As Integer, w As Integer, h As Integer, nw As Integer, nh As Integer, ByRef sx As Double, ByRef sy As Double)
            Dim cx = Math.Max((nw - 1) / 2, 0.5), cy = Math.Max((nh - 1) / 2, 0.5)
            Dim dx = (x - cx) / cx, dy = (cy - y) / cy
            Dim r = Math.Sqrt(dx * dx + dy * dy)
            If r > 1 Then sx = Double.NaN : Return
            Dim t = Math.Atan2(dy, dx) / (2 * Math.PI)
            If t < 0 Then t += 1
            sx = t * (w - 1)
            sy = r * (h - 1)
        End Sub
    End Class

    ' The inverse of TransformToPolar: unwraps the circle back into a rectangle.
    Public Class TransformFromPolar
        Inherits BaseTransformationFilter
        Protected Overrides Function NewSize(w As Integer, h As Integer) As Size
            Return New Size(w, h)
        End Function
        Protected Overrides Sub Map(x As Integer, y As Integer, w As Integer, h As Integer, nw As Integer, nh As Integer, ByRef sx As Double, ByRef sy As Double)
            Dim cx = (w - 1) / 2, cy = (h - 1) / 2
            Dim a = x / Math.Max(nw - 1, 1) * 2 * Math.PI, r = y / Math.Max(nh - 1, 1)
            sx = cx + r * cx * Math.Cos(a)
            sy = cy - r * cy * Math.Sin(a)
        End Sub
    End Class
End Namespace
