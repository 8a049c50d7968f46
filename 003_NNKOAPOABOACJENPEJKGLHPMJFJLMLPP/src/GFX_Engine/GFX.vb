' Moves images between GDI+ bitmaps, AForge filters, LibNoise generators and the engine's texture
' store. Bitmaps enter the engine as PNG bytes in memory through BitmapToTexture, and textures
' come back through SlimDX as BMP streams in TextureToBitmap. The procedural generators build an
' image, write it to a temporary file and return an engine path instead of a live texture. Methods
' that load or create textures first set the texture manager mode themselves.
' GenerateRandomTexture keeps a static counter, so successive calls rotate through its generators.
Imports AForge.Imaging
Imports System.Drawing.Imaging
Imports SlimDX.Direct3D9
Imports System.Runtime.InteropServices
Imports LibNoise.Xna
Imports LibNoise.Xna.Generator
Imports AForge.Imaging.Filters

Namespace GFX_Engine
Public Class GFX

    ''' <summary>
    ''' PNG encoding keeps the bitmap's alpha. The byte array is pinned so its address stays valid
    ''' while the engine reads it, and pin.Free runs only after LoadTexture has consumed the data
    ''' source.
    ''' </summary>
    Public Shared Function BitmapToTexture(ByRef bmp As Bitmap, Optional ByVal name As String = "", Optional ByVal colorkey As Boolean = False) As Integer 'guarda un bitmap en la tarjeta y retorna el índice del mismo. este método es UNIVERSALLL y no depende del tvsprite o el tvmeshbuffer
        Dim datasrc As String
        Dim ms As New IO.MemoryStream()
        Dim ret As Integer
        bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        Dim b() As Byte = ms.ToArray()
        Dim pin As GCHandle = GCHandle.Alloc(b, GCHandleType.Pinned)
        Dim pbbyte As IntPtr = Marshal.UnsafeAddrOfPinnedArrayElement(b, 0)
        datasrc = Engine.Globals.GetDataSourceFromMemory(pbbyte.ToInt32, b.Length)
        Engine.TexManager.SetMode(Common.TextureMode.Imported)

        ' The colorkey path also passes the bitmap's pixel size and a fixed colorkey constant.
        ' Otherwise an empty name selects the unnamed overload.
        If colorkey Then
            ret = Engine.TexFactory.LoadTexture(datasrc, name, bmp.Width, bmp.Height, CType(-327764, MTV3D65.CONST_TV_COLORKEY), False)
        Else
            If name = "" Then
                ret = Engine.TexFactory.LoadTexture(datasrc)
            Else
                ret = Engine.TexFactory.LoadTexture(datasrc, name)
            End If
        End If

        pin.Free()
        Return ret
    End Function

    ''' <summary>
    ''' Each source channel becomes an 8bpp grayscale plane via ExtractChannel, and ReplaceChannel
    ''' writes it into a fresh 32bpp ARGB bitmap, so the result has the same pixel values in a known
    ''' format.
    ''' </summary>
    Public Shared Function CopyChannels(ByVal bmp As Bitmap) As Bitmap
        Dim newbmp As New Bitmap(bmp.Width, bmp.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        Dim redChannel As New ExtractChannel(RGB.R)
        Dim redf As New ReplaceChannel(RGB.R, redChannel.Apply(bmp))
        Dim grs As New ExtractChannel(RGB.G)
        Dim gf As New ReplaceChannel(RGB.G, grs.Apply(bmp))
        Dim blue As New ExtractChannel(RGB.B)
        Dim bf As New ReplaceChannel(RGB.B, blue.Apply(bmp))
        Dim a1 As New ExtractChannel(RGB.A)
        Dim a2f As New ReplaceChannel(RGB.A, a1.Apply(bmp))

        redf.ApplyInPlace(newbmp)


        gf.ApplyInPlace(newbmp)
        bf.ApplyInPlace(newbmp)
        a2f.ApplyInPlace(newbmp)
        Return newbmp
    End Function

    ''' <summary>
    ''' The cursor is drawn at its own size into a default 32bpp ARGB bitmap and uploaded with
    ''' colorkey. The texture index is kept in the cursor's Tag so later code can reuse it, and the
    ''' return value reads it back.
    ''' </summary>
    Public Shared Function CursorToTexture(ByRef tm As Cursor) As Integer
        Dim dst As New Bitmap(tm.Size.Width, tm.Size.Height)
        Using g As Graphics = Graphics.FromImage(dst)
            tm.Draw(g, New Rectangle(0, 0, tm.Size.Width, tm.Size.Height))
        End Using
        tm.Tag = BitmapToTexture(dst, "", True)
        Return CInt(tm.Tag)

    End Function
    Public Shared Sub ApplyAlphaMask(ByRef img As Bitmap, ByRef mask As Bitmap) 'asigna una máscara alfa a una imagen -ambas en diferentes argumentos-
        'si, tal vez hubiera sido mas fácil reemplazar el canal alfa los bits alfa -o Y- de la imagen x canal alfa xD. proseguir...
        ' // create filter
        Dim alfaChannel = New ReplaceChannel(RGB.A, mask)
        ' The grayscale mask becomes the image's new alpha plane, changing img in place.
        alfaChannel.ApplyInPlace(img) '// apply filter
    End Sub

    ''' <summary>
    ''' Returns a grayscale bitmap with the alpha values flipped: alpha 255 gives 0, alpha 0 gives
    ''' 255, and 200 gives 55.
    ''' </summary>
    Public Shared Function GetInvertedAlpha(ByVal m As Bitmap) As Bitmap
        'extrae el canal alfa solamente, en escala de grises xD
        Dim extraalfa As New ExtractChannel(RGB.A)
        Dim bitalfa As Bitmap = extraalfa.Apply(m)

        'invierte el canal alfa
        Dim inv As New Invert()
        inv.ApplyInPlace(bitalfa)

        Return bitalfa
    End Function
    Public Shared Function ConvertPixelFormat(ByVal bm As Bitmap, ByVal PxFormat As PixelFormat) As Bitmap
        Dim dst As New Bitmap(bm.Width, bm.Height, PxFormat)
        Using g As Graphics = Graphics.FromImage(dst)
            ' DrawImage is given the pixel size, so a source whose DPI differs from dst's is not
            ' scaled.
            g.DrawImage(bm, 0, 0, bm.Width, bm.Height)
        End Using

        Return dst
    End Function
    ''' <summary>
    ''' Each round is a polar transform, its inverse and a 180° rotation, and two rounds make 360°,
    ''' so orientation is restored. Apply returns a new bitmap that replaces bm through ByRef, and
    ''' the old bitmap is not disposed here, so the caller must keep its own reference to dispose
    ''' it.
    ''' </summary>
    Public Shared Sub MakeSeamless(ByRef bm As Bitmap)
        Dim fs As New FiltersSequence

        fs.Add(New TransformToPolar())
        fs.Add(New TransformFromPolar())
        fs.Add(New RotateBilinear(180))

        fs.Add(New TransformToPolar())
        fs.Add(New TransformFromPolar())
        fs.Add(New RotateBilinear(180))
        bm = fs.Apply(bm)
    End Sub
    ''' <summary>
    ''' Fills a row-major pixel array and writes it into a new procedural texture between
    ''' LockTexture and UnlockTexture.
    ''' </summary>
    Public Shared Function NoiseToTexture(ByRef tn As Noise2D, ByVal w As Integer, ByVal h As Integer) As Integer ' le asigna un Noise2D a una TextureNoise
        Engine.TexManager.SetMode(Common.TextureMode.Procedural)
        Dim Noise As Integer = Engine.TexManager.CreateTexture(w, h)
        Dim pixels(w * h - 1) As Integer
        Dim k As Integer = 0
        Dim i As Integer = 0
        Dim c As Single = 0
        Dim maxN As Single = 10000000000.0F
        Dim m As Single
        ' k is never reset, so it always equals y*w+i. With w=1024, pixel (3,2) lands at k=2051.
        For y = 0 To h - 1
            i = 0
            While i < w
                m = tn(i, y)

                pixels(k) = ColorHelper.FromNoise(m)

                i += 1
                k += 1
            End While
        Next
        Engine.TexFactory.LockTexture(Noise, False)
        Engine.TexFactory.SetPixelArray(Noise, 0, 0, w, h, pixels)
        Engine.TexFactory.UnlockTexture(Noise, True)
        Return Noise
    End Function

    Public Shared Function GeneratePlanetNoise() As String
        Dim imgNoise As Noise2D = Nothing
        Dim s As LibNoise.Xna.Operator.Add

        Dim perlin As LibNoise.Xna.Generator.Perlin = New LibNoise.Xna.Generator.Perlin()
        Dim gradient As RiggedMultifractal = New LibNoise.Xna.Generator.RiggedMultifractal()
        ' The two generators get separate seeds and are summed by the Add operator.
        gradient.Seed = Engine.RandomInt(0, 1000)
        perlin.Seed = Engine.RandomInt(0, 1000)

        s = New LibNoise.Xna.Operator.Add(perlin, gradient)

        ' A 1024×512 grid over 360° of longitude and 180° of latitude gives each pixel the same
        ' span in both directions, 360/1024 = 180/512 ≈ 0.35°.
        imgNoise = New Noise2D(1024, 512, s) 'instanciamos el Noise2D con los parametros width = 1024 y Height = 512
        imgNoise.GenerateSpherical(-90, 90, -180, 180)

        Dim noise As Integer = NoiseToTexture(imgNoise, 1024, 512)

        Dim archivo As String
        archivo = Paths.Normalize(Paths.TempFolder() & Protection.StringTable.GetString(92132))

        ' After saving, the texture is deleted from the engine, so only the file remains, and its
        ' path is returned in engine form.
        Engine.TexFactory.SaveTexture(noise, archivo, CType(3, MTV3D65.CONST_TV_IMAGEFORMAT))
        Engine.TexFactory.DeleteTexture(noise)
        Return Paths.ToEnginePath(archivo)
    End Function
    Public Shared Function GenerateRandomTexture() As String
        Try
            ' The static counter keeps its value across calls. Starting at -1 makes the first call
            ' pick case 0, and after case 5 it wraps, so the seventh call returns to planet noise.
            Static textureIndex As Integer = -1
            Dim tg As AForge.Imaging.Textures.ITextureGenerator
            textureIndex += 1
            If textureIndex > 5 Then textureIndex = 0
            Select Case textureIndex
                Case 0
                    Return GeneratePlanetNoise()
                Case 1
                    tg = New AForge.Imaging.Textures.CloudsTexture
                Case 2
                    tg = New AForge.Imaging.Textures.MarbleTexture
                Case 3
                    tg = New AForge.Imaging.Textures.WoodTexture
                Case 4
                    tg = New AForge.Imaging.Textures.LabyrinthTexture
                Case 5
                    tg = New AForge.Imaging.Textures.TextileTexture
            End Select
            Dim bm As New Bitmap(1024, 512, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            Dim texture As Single(,) = tg.Generate(1024, 512)
            ' ToBitmap turns the generator's float grid into a grayscale bitmap.
            Dim bmpp As Bitmap = AForge.Imaging.Textures.TextureTools.ToBitmap(texture)
            Dim src As Bitmap = bmpp
            ' MakeSeamless swaps bmpp for the filtered copy, while src still points at the
            ' unfiltered bitmap, which is disposed here.
            MakeSeamless(bmpp)
            src.Dispose()
            Dim s As String = Paths.Normalize(Paths.TempFolder() & Protection.StringTable.GetString(92158))
            bmpp.Save(s, ImageFormat.Png)
            bmpp.Dispose()
            bm.Dispose()

            Return Paths.ToEnginePath(s)
        Catch ex As Exception
            Engine.ErrorLog.TrackError(Protection.StringTable.GetString(92184), ex)
        End Try
    End Function

    Public Shared Function MakeSeamlessTexture(ByVal index As Integer) As Integer 'convierte un textura, tex, en una textura 2D.
        Try
            ' The texture goes out to a file and is read back, then converted to 24bpp RGB,
            ' formatted, made seamless, saved and uploaded under a name. On any exception the
            ' function returns 0, the Integer default.
            Dim tmp As Bitmap = TextureToBitmap(index)
            tmp.Save(Protection.StringTable.GetString(92238), ImageFormat.Png)
            Dim loaded As Bitmap = CType(System.Drawing.Image.FromFile(Protection.StringTable.GetString(92272)), Bitmap)
            tmp = ConvertPixelFormat(loaded, PixelFormat.Format24bppRgb)
            ' Image.FromFile keeps its file locked until disposed. Drawing a copy first lets the
            ' loaded bitmap be released right away.
            loaded.Dispose()
            Image.FormatImage(tmp)

            Dim fty As PixelFormat = tmp.PixelFormat

            MakeSeamless(tmp)
            tmp.Save(Protection.StringTable.GetString(92306), ImageFormat.Png)
            Return BitmapToTexture(tmp, Protection.StringTable.GetString(92334))
        Catch ex As Exception
            Dim a As Integer = 123
        End Try
    End Function
    Public Shared Function TextureToBitmap(ByVal index As Integer) As Bitmap 'convierte un textura, tex, en una textura 2D.
        ' The engine's texture pointer is wrapped as a SlimDX texture and serialized as a BMP
        ' stream that GDI+ decodes. Only the wrapper is disposed; the stream stays open under the
        ' returned bitmap.
        Dim txtp As BaseTexture = Texture.FromPointer(Engine.Internals.GetTexture(index)) 'instanciamos una textura desde el puntero del TVtexture que nos pasaron como parámetro
        Dim PixelStream As SlimDX.DataStream = BaseTexture.ToStream(txtp, ImageFileFormat.Bmp) 'Convertimos dicha textura (este será una 2D) en un PixelStream
        Dim temporary As Bitmap = CType(System.Drawing.Image.FromStream(PixelStream), Bitmap) 'Creamos un Bitmap temporal desde el stream ;-)
        txtp.Dispose()

        Return temporary
    End Function

    Public Shared Sub SaveMultipageTiff(ByVal inputFilenames As String(), ByVal outputFilename As String) 'guarda varios archivos de imagen y los convierte en un solo archivo TIFF multipage..
        Dim Files As String() = inputFilenames
        Dim info As ImageCodecInfo = Nothing

        ' If several encoders match the MIME string, the last one wins; if none match, info stays
        ' Nothing.
        For Each ice As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
            If ice.MimeType = Protection.StringTable.GetString(92354) Then
                info = ice
            End If
        Next

        Dim enc As Encoder = Encoder.SaveFlag
        Dim ep As New EncoderParameters(1)

        ' Multi-frame saving runs in three stages: the first file is saved with MultiFrame, later
        ' files are added with FrameDimensionPage, and a Flush after the last file closes the
        ' output.
        ep.Param(0) = New EncoderParameter(enc, CType(EncoderValue.MultiFrame, Long))
        Dim SavingImage As Bitmap = Nothing

        Dim j = 0
        Dim img As Bitmap

        For Each inputFile As String In Files
            If j = 0 Then
                SavingImage = AForge.Imaging.Image.FromFile(inputFile)
                SavingImage.Save(outputFilename, info, ep)
            Else
                ep.Param(0) = New EncoderParameter(enc, CType(EncoderValue.FrameDimensionPage, Long))
                img = AForge.Imaging.Image.FromFile(inputFile)
                SavingImage.SaveAdd(img, ep)
                img.Dispose()
            End If

            ' With one input file, j is 0 here too, so the same pass saves and flushes. With an
            ' empty array the loop never runs and nothing is written.
            If j = Files.Length - 1 Then
                ep.Param(0) = New EncoderParameter(enc, CType(EncoderValue.Flush, Long))
                SavingImage.SaveAdd(ep)
                SavingImage.Dispose()
            End If
            j += 1
        Next
    End Sub

    ''' <summary>
    ''' Pulls a named texture into a bitmap, deletes the engine copy, stretches levels and uploads
    ''' the result under a name. The new index is kept only in the local tex.
    ''' </summary>
    Public Shared Sub ConvertToCloudTexture() ' convierte una textura dura a una textura de nubes. Tenga paciencia... Alpha version.
        Dim tex As Integer = Engine.Globals.GetTex(Protection.StringTable.GetString(92378))
        Dim bmp As Bitmap = TextureToBitmap(tex)
        Engine.TexFactory.DeleteTexture(tex)
        Image.FormatImage(bmp)
        Dim bc As LevelsLinear = New LevelsLinear()
        ' LevelsLinear maps input 115–135 linearly onto 0–255, so 125 becomes about 127, and
        ' values at or below 115 become 0 while those at or above 135 become 255.
        bc.Input = New AForge.IntRange(115, 135)
        bc.ApplyInPlace(bmp)
        bmp.Save(Protection.StringTable.GetString(92400), ImageFormat.Png)
        tex = BitmapToTexture(bmp, Protection.StringTable.GetString(92420))
    End Sub

End Class
End Namespace
