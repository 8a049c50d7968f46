' Small working replacement for AForge.Imaging, written from the program's calls: channel indexes,
' image loading and formatting, and the pixel access the filters share (8 bpp grayscale, 24 bpp
' RGB and 32 bpp (A)RGB bitmaps are read and written directly, other formats through GDI+).
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace AForge.Imaging
    Public NotInheritable Class RGB
        Public Const R As Short = 2
        Public Const G As Short = 1
        Public Const B As Short = 0
        Public Const A As Short = 3
    End Class

    Public NotInheritable Class Image
        ' Loads a copy (32 bpp ARGB), so the file is not kept open or locked.
        Public Shared Function FromFile(fileName As String) As Bitmap
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read), src As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                Return New Bitmap(src)
            End Using
        End Function

        ' Brings an image to a format the filters take: 8 bpp grayscale, 24 bpp RGB or 32 bpp ARGB
        ' stay as they are, anything else becomes 24 bpp RGB (32 bpp ARGB if it has alpha).
        Public Shared Sub FormatImage(ByRef image As Bitmap)
            Select Case image.PixelFormat
                Case PixelFormat.Format8bppIndexed, PixelFormat.Format24bppRgb, PixelFormat.Format32bppArgb, PixelFormat.Format32bppRgb
                Case Else
                    Dim f = If(System.Drawing.Image.IsAlphaPixelFormat(image.PixelFormat), PixelFormat.Format32bppArgb, PixelFormat.Format24bppRgb)
                    image = Pixels.Create(image.Width, image.Height, f, Pixels.Read(image))
            End Select
        End Sub
    End Class

    ' Pixels as 32-bit ARGB values, row by row; grayscale pixels have R = G = B.
    Friend Module Pixels
        Function Gray(v As Integer) As Integer
            Return &HFF000000 Or (v * &H10101)
        End Function

        Function Read(b As Bitmap) As Integer()
            Dim w = b.Width, h = b.Height, f = b.PixelFormat
            Dim src = b
            If f <> PixelFormat.Format8bppIndexed AndAlso f <> PixelFormat.Format24bppRgb AndAlso f <> PixelFormat.Format32bppArgb AndAlso f <> PixelFormat.Format32bppRgb Then
                f = PixelFormat.Format32bppArgb
                src = New Bitmap(w, h, f)
                Using g = Graphics.FromImage(src)
                    g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
                    g.DrawImage(b, New Rectangle(0, 0, w, h))
                End Using
            End If
            Dim pal = If(f = PixelFormat.Format8bppIndexed, b.Palette.Entries, Nothing)
            Dim px(w * h - 1) As Integer
            Dim d = src.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, f)
            Dim n = System.Drawing.Image.GetPixelFormatSize(f) \ 8
            Dim row(w * n - 1) As Byte
            For y = 0 To h - 1
                Marshal.Copy(d.Scan0 + y * d.Stride, row, 0, row.Length)
                For x = 0 To w - 1
                    Dim i = x * n, p As Integer
                    Select Case n
                        Case 1 : p = If(row(i) < pal.Length, pal(row(i)).ToArgb(), Gray(row(i)))
                        Case 3 : p = &HFF000000 Or (CInt(row(i + 2)) << 16) Or (CInt(row(i + 1)) << 8) Or row(i)
                        Case Else : p = (CInt(If(f = PixelFormat.Format32bppRgb, 255, row(i + 3))) << 24) Or (CInt(row(i + 2)) << 16) Or (CInt(row(i + 1)) << 8) Or row(i)
                    End Select
                    px(y * w + x) = p
                Next
            Next
            src.UnlockBits(d)
            If src IsNot b Then src.Dispose()
            Return px
        End Function

        ' Writes the pixels back in the bitmap's own format; 8 bpp images take the red value as gray.
        Sub Write(b As Bitmap, px As Integer())
            Dim w = b.Width, h = b.Height, f = b.PixelFormat
            Dim n As Integer
            Select Case f
                Case PixelFormat.Format8bppIndexed : n = 1
                Case PixelFormat.Format24bppRgb : n = 3
                Case PixelFormat.Format32bppArgb, PixelFormat.Format32bppRgb : n = 4
                Case Else : Throw New ArgumentException("Unsupported pixel format of the source image.")
            End Select
            Dim d = b.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, f)
            Dim row(w * n - 1) As Byte
            For y = 0 To h - 1
                For x = 0 To w - 1
                    Dim p = px(y * w + x), i = x * n
                    If n = 1 Then
                        row(i) = CByte((p >> 16) And 255)
                    Else
                        row(i) = CByte(p And 255) : row(i + 1) = CByte((p >> 8) And 255) : row(i + 2) = CByte((p >> 16) And 255)
                        If n = 4 Then row(i + 3) = CByte((p >> 24) And 255)
                    End If
                Next
                Marshal.Copy(row, 0, d.Scan0 + y * d.Stride, row.Length)
            Next
            b.UnlockBits(d)
        End Sub

        ' A new bitmap of the given format (8 bpp gets a grayscale palette) holding the pixels.
        Function Create(w As Integer, h As Integer, f As PixelFormat, px As Integer()) As Bitmap
            If f <> PixelFormat.Format8bppIndexed AndAlso f <> PixelFormat.Format24bppRgb AndAlso f <> PixelFormat.Format32bppRgb Then f = PixelFormat.Format32bppArgb
            Dim b As New Bitmap(w, h, f)
            If f = PixelFormat.Format8bppIndexed Then
                Dim pal = b.Palette
                For i = 0 To 255
                    pal.Entries(i) = Color.FromArgb(i, i, i)
                Next
                b.Palette = pal
            End If
            Write(b, px)
            Return b
        End Function
    End Module
End Namespace
