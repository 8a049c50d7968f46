' The bitmap helpers the screenshot code (FAEPDPIH…) and the appearance panel (BBFOLNKP…) call: a texture read
' back as a bitmap, its alpha as an inverted grey mask, that mask put back as alpha, a 32-bit copy for saving,
' several images joined into one multipage TIFF, and a fresh random texture file. Written from the callers and
' the other version's readable helper class (GFX_Engine/GFX.vb, which stays out), on the program's texture factory.
Imports System.Drawing.Imaging
Imports AForge.Imaging.Filters
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class IENJIHCKHAEMFFMGOIOBBCHEDEOKGHJGALKE

    ' The texture's pixels (ARGB) as a 32-bit bitmap of the texture's size.
    Public Shared Function FGIINJGCHGKCEKCNEJJIOPMNGENCCKOJGKOM(ByVal index As Integer) As Bitmap
        Dim f As MTV3D65.TVTextureFactory = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO
        Dim info As MTV3D65.TV_TEXTURE = f.GetTextureInfo(index)
        Dim w As Integer = Math.Max(1, info.Width), h As Integer = Math.Max(1, info.Height)
        Dim px(w * h - 1) As Integer
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                px(y * w + x) = f.GetPixel(index, x, y)
            Next
        Next
        Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        For y As Integer = 0 To h - 1
            Runtime.InteropServices.Marshal.Copy(px, y * w, data.Scan0 + y * data.Stride, w)
        Next
        bmp.UnlockBits(data)
        Return bmp
    End Function

    ' The alpha channel alone, in grey, inverted: 255 (opaque) becomes 0.
    Public Shared Function AHNAMFJPGIJPODCDHJGFNJPEKMBBHIHBBIEN(ByVal m As Bitmap) As Bitmap
        Dim alpha As Bitmap = New ExtractChannel(AForge.Imaging.RGB.A).Apply(m)
        Call New Invert().ApplyInPlace(alpha)
        Return alpha
    End Function

    ' Puts the grey mask (same size as img) into img's alpha channel.
    Public Shared Sub NELDCMLNPOMKBDFGDPJJBPDEPPAMOGAKKNCD(ByRef img As Bitmap, ByRef mask As Bitmap)
        Call New ReplaceChannel(AForge.Imaging.RGB.A, mask).ApplyInPlace(img)
    End Sub

    ' A new 32-bit ARGB bitmap with the four channels copied from bmp.
    Public Shared Function EMPPINPNLPJPOAOPDMCENPNNMACHKCKNEKPG(ByVal bmp As Bitmap) As Bitmap
        Dim copy As New Bitmap(bmp.Width, bmp.Height, PixelFormat.Format32bppArgb)
        For Each c As Short In New Short() {AForge.Imaging.RGB.R, AForge.Imaging.RGB.G, AForge.Imaging.RGB.B, AForge.Imaging.RGB.A}
            Call New ReplaceChannel(c, New ExtractChannel(c).Apply(bmp)).ApplyInPlace(copy)
        Next
        Return copy
    End Function

    ' The first file starts a multi-frame TIFF, each later one is added as a page, the last one closes it.
    Public Shared Sub BHHPAHJHBHPKPHKLDOKOAIDABGEPNNDHHCNP(ByVal inputFilenames As String(), ByVal outputFilename As String)
        Dim info As ImageCodecInfo = Nothing
        For Each ice As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
            If ice.MimeType = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(92354) Then info = ice
        Next
        Dim ep As New EncoderParameters(1)
        Dim first As Bitmap = Nothing
        For j As Integer = 0 To inputFilenames.Length - 1
            If j = 0 Then
                ep.Param(0) = New EncoderParameter(Encoder.SaveFlag, CLng(EncoderValue.MultiFrame))
                first = AForge.Imaging.Image.FromFile(inputFilenames(j))
                first.Save(outputFilename, info, ep)
            Else
                ep.Param(0) = New EncoderParameter(Encoder.SaveFlag, CLng(EncoderValue.FrameDimensionPage))
                Using page As Bitmap = AForge.Imaging.Image.FromFile(inputFilenames(j))
                    first.SaveAdd(page, ep)
                End Using
            End If
            If j = inputFilenames.Length - 1 Then
                ep.Param(0) = New EncoderParameter(Encoder.SaveFlag, CLng(EncoderValue.Flush))
                first.SaveAdd(ep)
                first.Dispose()
            End If
        Next
    End Sub

    ' A new texture file, one kind after the other on each call (planet noise first, then five patterns), made
    ' seamless; returns its path, or Nothing when making it failed.
    Public Shared Function HGHPHCKMKDEENNALPEHFLOJPAOFCABJFJHPJ() As String
        Static kind As Integer = -1
        Try
            kind = (kind + 1) Mod 6
            Dim bmp As Bitmap
            Dim file As String
            If kind = 0 Then
                Dim perlin As New LibNoise.Xna.Generator.Perlin(), ridged As New LibNoise.Xna.Generator.RiggedMultifractal()
                perlin.Seed = CInt(Int(Rnd() * 1000)) : ridged.Seed = CInt(Int(Rnd() * 1000))
                Dim noise As New LibNoise.Xna.Noise2D(1024, 512, New LibNoise.Xna.Operator.Add(perlin, ridged))
                noise.GenerateSpherical(-90, 90, -180, 180)
                bmp = New Bitmap(1024, 512, PixelFormat.Format32bppArgb)
                For y As Integer = 0 To 511
                    For x As Integer = 0 To 1023
                        Dim g As Integer = CInt(Math.Max(0, Math.Min(255, (noise(x, y) + 1) * 127.5)))
                        bmp.SetPixel(x, y, Color.FromArgb(255, g, g, g))
                    Next
                Next
                file = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(92132)
            Else
                Dim gen As AForge.Imaging.Textures.ITextureGenerator
                Select Case kind
                    Case 1 : gen = New AForge.Imaging.Textures.CloudsTexture
                    Case 2 : gen = New AForge.Imaging.Textures.MarbleTexture
                    Case 3 : gen = New AForge.Imaging.Textures.WoodTexture
                    Case 4 : gen = New AForge.Imaging.Textures.LabyrinthTexture
                    Case Else : gen = New AForge.Imaging.Textures.TextileTexture
                End Select
                bmp = AForge.Imaging.Textures.TextureTools.ToBitmap(gen.Generate(1024, 512))
                Dim fs As New FiltersSequence
                For i As Integer = 1 To 2
                    fs.Add(New TransformToPolar()) : fs.Add(New TransformFromPolar()) : fs.Add(New RotateBilinear(180))
                Next
                Dim source As Bitmap = bmp
                bmp = fs.Apply(source)
                source.Dispose()
                file = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(92158)
            End If
            file = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileName(file))
            bmp.Save(file, ImageFormat.Png)
            bmp.Dispose()
            Return file
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(92184), ex)
            Return Nothing
        End Try
    End Function

End Class
End Namespace
