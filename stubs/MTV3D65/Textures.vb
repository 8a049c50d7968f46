' Stand-in for the TrueVision3D 6.5 library (MTV3D65): textures, render surfaces and 2D drawing, written from the program's calls.
' Texture pixels are kept in main memory (ARGB), loaded and saved through System.Drawing; 2D drawing does nothing.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace MTV3D65

    Friend Class TexData
        Public Name As String = "", W As Integer, H As Integer
        Private mPx() As Integer

        Public ReadOnly Property Px As Integer()
            Get
                If mPx Is Nothing Then mPx = New Integer(W * H - 1) {}
                Return mPx
            End Get
        End Property

        Public Shared Function FromBitmap(ByVal bmp As Bitmap) As TexData
            Dim t As New TexData With {.W = bmp.Width, .H = bmp.Height}
            Dim d = bmp.LockBits(New Rectangle(0, 0, t.W, t.H), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            For y As Integer = 0 To t.H - 1
                Marshal.Copy(d.Scan0 + y * d.Stride, t.Px, y * t.W, t.W)
            Next
            bmp.UnlockBits(d)
            Return t
        End Function

        Public Function ToBitmap() As Bitmap
            Dim bmp As New Bitmap(W, H, PixelFormat.Format32bppArgb)
            Dim d = bmp.LockBits(New Rectangle(0, 0, W, H), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            For y As Integer = 0 To H - 1
                Marshal.Copy(Px, y * W, d.Scan0 + y * d.Stride, W)
            Next
            bmp.UnlockBits(d)
            Return bmp
        End Function

        ' Nearest-neighbour copy at another size.
        Public Function Resized(ByVal nw As Integer, ByVal nh As Integer) As TexData
            Dim t As New TexData With {.W = nw, .H = nh}
            For y As Integer = 0 To nh - 1
                For x As Integer = 0 To nw - 1
                    t.Px(y * nw + x) = Px(CInt(Math.Floor(y * H / nh)) * W + CInt(Math.Floor(x * W / nw)))
                Next
            Next
            Return t
        End Function
    End Class

    ' Texture ids are indices into one list shared by all factories; 0 is never a texture.
    Friend Module Textures
        Friend Const MaxSide As Integer = 16384
        Friend ReadOnly List As New List(Of TexData) From {Nothing}
        Friend ReadOnly Sources As New Dictionary(Of String, Byte())

        Friend Function Add(ByVal t As TexData) As Integer
            List.Add(t)
            Return List.Count - 1
        End Function

        Friend Function [Get](ByVal id As Integer) As TexData
            Return If(id > 0 AndAlso id < List.Count, List(id), Nothing)
        End Function

        Friend Function Find(ByVal sName As String) As Integer
            For i As Integer = List.Count - 1 To 1 Step -1
                If List(i) IsNot Nothing AndAlso String.Equals(List(i).Name, sName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return 0
        End Function

        Friend Sub SaveImage(ByVal t As TexData, ByVal sFile As String, ByVal eFormat As CONST_TV_IMAGEFORMAT)
            Dim f As ImageFormat = ImageFormat.Bmp
            Select Case eFormat
                Case CONST_TV_IMAGEFORMAT.TV_IMAGE_JPG : f = ImageFormat.Jpeg
                Case CONST_TV_IMAGEFORMAT.TV_IMAGE_PNG : f = ImageFormat.Png
            End Select
            Using bmp = t.ToBitmap()
                bmp.Save(sFile, f)
            End Using
        End Sub

        Friend Function Pack(ByVal r As Double, ByVal g As Double, ByVal b As Double, ByVal a As Double) As Integer
            Dim c = Function(v As Double) CInt(Math.Max(0, Math.Min(255, Math.Round(v))))
            Return Color.FromArgb(c(a), c(r), c(g), c(b)).ToArgb()
        End Function
    End Module

    Public Class TVTextureFactory
        Private mMode As CONST_TV_TEXTUREMODE

        ' Loads an image file, or a source made by TVGlobals.GetDataSourceFromMemory; 0 when it cannot be read.
        Public Function LoadTexture(ByVal sSource As String, Optional ByVal sName As String = "", Optional ByVal iWidth As Integer = -1, Optional ByVal iHeight As Integer = -1, Optional ByVal eColorKey As CONST_TV_COLORKEY = CONST_TV_COLORKEY.TV_COLORKEY_NO, Optional ByVal bMipmaps As Boolean = True) As Integer
            Dim t As TexData
            Try
                Dim data As Byte() = Nothing
                If Textures.Sources.TryGetValue(sSource, data) Then
                    Using ms As New IO.MemoryStream(data), bmp As New Bitmap(ms)
                        t = TexData.FromBitmap(bmp)
                    End Using
                Else
                    Using bmp As New Bitmap(sSource)
                        t = TexData.FromBitmap(bmp)
                    End Using
                End If
            Catch ex As Exception
                Return 0
            End Try
            If iWidth > 0 AndAlso iHeight > 0 AndAlso (iWidth <> t.W OrElse iHeight <> t.H) Then t = t.Resized(iWidth, iHeight)
            t.Name = If(String.IsNullOrEmpty(sName), sSource, sName)
            Return Textures.Add(t)
        End Function

        Public Function CreateTexture(ByVal iWidth As Integer, ByVal iHeight As Integer, Optional ByVal bAlpha As Boolean = True, Optional ByVal sName As String = "") As Integer
            Return Textures.Add(New TexData With {.W = iWidth, .H = iHeight, .Name = sName})
        End Function

        Public Sub DeleteTexture(ByVal iTexture As Integer)
            If Textures.Get(iTexture) IsNot Nothing Then Textures.List(iTexture) = Nothing
        End Sub

        Public Sub DeleteAllTextures()
            For i As Integer = 1 To Textures.List.Count - 1
                Textures.List(i) = Nothing
            Next
        End Sub

        Public Function TextureExists(ByVal sName As String) As Boolean
            Return Textures.Find(sName) > 0
        End Function

        Public Function GetTextureByName(ByVal sName As String) As Integer
            Dim i As Integer = Textures.Find(sName)
            Return If(i > 0, i, -1) ' -1: no texture of that name
        End Function

        Public Function GetTextureInfo(ByVal iTexture As Integer) As TV_TEXTURE
            Dim t = Textures.Get(iTexture)
            If t Is Nothing Then Return New TV_TEXTURE
            Return New TV_TEXTURE With {.Name = t.Name, .Width = t.W, .Height = t.H, .RealWidth = t.W, .RealHeight = t.H, .Size = t.W * t.H * 4}
        End Function

        Public Function GetPixel(ByVal iTexture As Integer, ByVal x As Integer, ByVal y As Integer) As Integer
            Dim t = Textures.Get(iTexture)
            If t Is Nothing OrElse x < 0 OrElse y < 0 OrElse x >= t.W OrElse y >= t.H Then Return 0
            Return t.Px(y * t.W + x)
        End Function

        Public Sub SetPixelAlpha(ByVal iTexture As Integer, ByVal x As Integer, ByVal y As Integer, ByVal iAlpha As Integer)
            Dim t = Textures.Get(iTexture)
            If t Is Nothing OrElse x < 0 OrElse y < 0 OrElse x >= t.W OrElse y >= t.H Then Return
            t.Px(y * t.W + x) = (t.Px(y * t.W + x) And &HFFFFFF) Or ((iAlpha And &HFF) << 24)
        End Sub

        Public Sub SetPixelArray(ByVal iTexture As Integer, ByVal x As Integer, ByVal y As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal pixels() As Integer)
            Dim t = Textures.Get(iTexture)
            If t Is Nothing Then Return
            For j As Integer = 0 To Math.Min(iHeight, t.H - y) - 1
                For i As Integer = 0 To Math.Min(iWidth, t.W - x) - 1
                    t.Px((y + j) * t.W + x + i) = pixels(j * iWidth + i)
                Next
            Next
        End Sub

        Public Sub LockTexture(ByVal iTexture As Integer, Optional ByVal bReadOnly As Boolean = False)
        End Sub

        Public Sub UnlockTexture(ByVal iTexture As Integer, Optional ByVal bUpdate As Boolean = True)
        End Sub

        Public Sub SaveTexture(ByVal iTexture As Integer, ByVal sFile As String, Optional ByVal eFormat As CONST_TV_IMAGEFORMAT = CONST_TV_IMAGEFORMAT.TV_IMAGE_BMP)
            Dim t = Textures.Get(iTexture)
            If t IsNot Nothing Then Textures.SaveImage(t, sFile, eFormat)
        End Sub

        Public Function GetUsedTextureMemory() As Integer
            Dim n As Long = 0
            For Each t In Textures.List
                If t IsNot Nothing Then n += CLng(t.W) * t.H * 4
            Next
            Return CInt(Math.Min(n, Integer.MaxValue))
        End Function

        ' Textures live in main memory, so the free amount is the machine's available memory.
        Public Function GetFreeTextureMemory() As Integer
            Return CInt(Math.Min(New Devices.ComputerInfo().AvailablePhysicalMemory, Integer.MaxValue))
        End Function

        Public Sub SetTextureMode(ByVal eMode As CONST_TV_TEXTUREMODE)
            mMode = eMode
        End Sub
    End Class

    Public Class TVGlobals
        Public Function GetTex(ByVal sName As String) As Integer
            Return Textures.Find(sName)
        End Function

        Public Function RGBA(ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single) As Integer
            Return Textures.Pack(r * 255, g * 255, b * 255, a * 255)
        End Function

        Public Function RGBA256(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, ByVal a As Integer) As Integer
            Return Textures.Pack(r, g, b, a)
        End Function

        Public Function DecodeRGBA(ByVal iColor As Integer) As TV_COLOR
            Dim c = Color.FromArgb(iColor)
            Return New TV_COLOR(c.R / 255.0F, c.G / 255.0F, c.B / 255.0F, c.A / 255.0F)
        End Function

        ' Copies the bytes at the address and returns a source name that LoadTexture accepts.
        Public Function GetDataSourceFromMemory(ByVal iAddress As Long, ByVal iLength As Integer) As String
            Dim data(iLength - 1) As Byte
            Marshal.Copy(New IntPtr(iAddress), data, 0, iLength)
            Dim key As String = "memory:" & (Textures.Sources.Count + 1)
            Textures.Sources(key) = data
            Return key
        End Function
    End Class

    Public Class TVRenderSurface
        Private ReadOnly mTexture As Integer
        Private mCamera As TVCamera, mRendering As Boolean

        Friend Sub New(ByVal iWidth As Integer, ByVal iHeight As Integer, Optional ByVal fScale As Single = 1)
            If iWidth <= 0 Then iWidth = CInt(Scene3D.ViewWidth() * fScale)
            If iHeight <= 0 Then iHeight = CInt(Scene3D.ViewHeight() * fScale)
            mTexture = Textures.Add(New TexData With {.W = Math.Max(1, iWidth), .H = Math.Max(1, iHeight)})
        End Sub

        Public Function GetTexture() As Integer
            Return mTexture
        End Function

        Public Function GetWidth() As Integer
            Return Textures.Get(mTexture).W
        End Function

        Public Function GetHeight() As Integer
            Return Textures.Get(mTexture).H
        End Function

        Public Sub SetNewCamera(ByVal cam As TVCamera)
            mCamera = cam
        End Sub

        Public Sub StartRender(Optional ByVal bNoClear As Boolean = False)
            mRendering = True
        End Sub

        Public Sub EndRender()
            mRendering = False
        End Sub

        Public Sub BltFromMainBuffer()
        End Sub

        Public Function CreateStaticTextureFromRenderSurface(ByVal iWidth As Integer, ByVal iHeight As Integer, Optional ByVal eColorKey As CONST_TV_COLORKEY = CONST_TV_COLORKEY.TV_COLORKEY_NO, Optional ByVal sName As String = "") As Integer
            Dim t = Textures.Get(mTexture).Resized(iWidth, iHeight)
            t.Name = sName
            Return Textures.Add(t)
        End Function

        Public Sub Destroy()
            Textures.List(mTexture) = New TexData With {.W = 1, .H = 1}
        End Sub
    End Class

    Public Class TVScreen2DImmediate
        Private mAlphaTest As Boolean, mAlphaRef As Integer
        Private mBlend As Boolean, mBlendMode As CONST_TV_BLENDINGMODE, mSrc, mDest As CONST_TV_BLENDEX
        Private mFilter As CONST_TV_TEXTUREFILTER

        Public Sub Action_Begin2D()
        End Sub

        Public Sub Action_End2D()
        End Sub

        Public Sub Draw_Box(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal iColor As Integer = -1)
        End Sub

        Public Sub Draw_FilledBox(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal iColor1 As Integer = -1, Optional ByVal iColor2 As Integer = -1, Optional ByVal iColor3 As Integer = -1, Optional ByVal iColor4 As Integer = -1)
        End Sub

        Public Sub Draw_Circle(ByVal x As Single, ByVal y As Single, ByVal fRadius As Single, Optional ByVal iSegments As Integer = 16, Optional ByVal iColor As Integer = -1)
        End Sub

        Public Sub Draw_Line(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal iColor1 As Integer = -1, Optional ByVal iColor2 As Integer = -1)
        End Sub

        Public Sub Draw_Line3D(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single, Optional ByVal iColor1 As Integer = -1, Optional ByVal iColor2 As Integer = -1)
        End Sub

        Public Sub Draw_Texture(ByVal iTexture As Integer, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal iColor1 As Integer = -1, Optional ByVal iColor2 As Integer = -1, Optional ByVal iColor3 As Integer = -1, Optional ByVal iColor4 As Integer = -1, Optional ByVal u1 As Single = 0, Optional ByVal v1 As Single = 0, Optional ByVal u2 As Single = 1, Optional ByVal v2 As Single = 1)
        End Sub

        Public Sub Draw_TextureRotated(ByVal iTexture As Integer, ByVal x As Single, ByVal y As Single, ByVal fWidth As Single, ByVal fHeight As Single, ByVal fAngle As Single, Optional ByVal iColor1 As Integer = -1, Optional ByVal iColor2 As Integer = -1, Optional ByVal iColor3 As Integer = -1, Optional ByVal iColor4 As Integer = -1, Optional ByVal u1 As Single = 0, Optional ByVal v1 As Single = 0, Optional ByVal u2 As Single = 1, Optional ByVal v2 As Single = 1)
        End Sub

        Public Sub Draw_FullscreenQuadWithShader(ByVal shader As TVShader, ByVal u1 As Single, ByVal v1 As Single, ByVal u2 As Single, ByVal v2 As Single, Optional ByVal iTexture As Integer = 0)
        End Sub

        Public Sub Settings_SetAlphaBlending(ByVal bEnable As Boolean, Optional ByVal eMode As CONST_TV_BLENDINGMODE = CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
            mBlend = bEnable : mBlendMode = eMode
        End Sub

        Public Sub Settings_SetAlphaBlendingEx(ByVal bEnable As Boolean, ByVal eSource As CONST_TV_BLENDEX, ByVal eDest As CONST_TV_BLENDEX)
            mBlend = bEnable : mSrc = eSource : mDest = eDest
        End Sub

        Public Sub Settings_SetAlphaTest(ByVal bEnable As Boolean, Optional ByVal iRef As Integer = 0)
            mAlphaTest = bEnable : mAlphaRef = iRef
        End Sub

        Public Sub Settings_GetAlphaTest(ByRef bEnable As Boolean, ByRef iRef As Integer)
            bEnable = mAlphaTest : iRef = mAlphaRef
        End Sub

        Public Sub Settings_SetTextureFilter(ByVal eFilter As CONST_TV_TEXTUREFILTER)
            mFilter = eFilter
        End Sub
    End Class

    ' Texture fonts: each font gets a real glyph atlas drawn with System.Drawing, and text is measured with it.
    Public Class TVScreen2DText
        Private Class FontData
            Public Font As Font, Texture As Integer, Chars As TV_TEXTUREFONT_CHAR()
        End Class
        Private Shared ReadOnly mFonts As New List(Of FontData)
        Private mInText As Boolean

        Public Function TextureFont_Create(ByVal sName As String, ByVal sFontFamily As String, ByVal iSize As Single, Optional ByVal bBold As Boolean = False, Optional ByVal bUnderlined As Boolean = False, Optional ByVal bItalic As Boolean = False, Optional ByVal bInternational As Boolean = False, Optional ByVal bClearType As Boolean = True) As Integer
            Dim style = If(bBold, FontStyle.Bold, 0) Or If(bUnderlined, FontStyle.Underline, 0) Or If(bItalic, FontStyle.Italic, 0)
            Dim f As New FontData With {.Font = New Font(sFontFamily, Math.Max(1, iSize), CType(style, FontStyle), GraphicsUnit.Pixel)}
            Dim chars As New List(Of TV_TEXTUREFONT_CHAR)
            Dim lineH As Integer = CInt(Math.Ceiling(f.Font.GetHeight())), x As Single = 0, y As Single = 0
            Using g = Graphics.FromImage(New Bitmap(1, 1))
                For c As Integer = 32 To 255
                    Dim w As Single = Math.Max(1, g.MeasureString(ChrW(c), f.Font, PointF.Empty, StringFormat.GenericTypographic).Width)
                    If x + w > 512 Then x = 0 : y += lineH
                    chars.Add(New TV_TEXTUREFONT_CHAR With {.iAsciiChar = c, .fX1 = x, .fY1 = y, .fX2 = x + w, .fY2 = y + lineH})
                    x += CSng(Math.Ceiling(w)) + 1
                Next
            End Using
            Dim h As Integer = 1
            Do While h < y + lineH : h *= 2 : Loop
            Using bmp As New Bitmap(512, h), g = Graphics.FromImage(bmp)
                For Each ch In chars
                    g.DrawString(ChrW(ch.iAsciiChar), f.Font, Brushes.White, ch.fX1, ch.fY1, StringFormat.GenericTypographic)
                Next
                Dim t = TexData.FromBitmap(bmp)
                t.Name = sName
                f.Texture = Textures.Add(t)
            End Using
            f.Chars = chars.ToArray()
            mFonts.Add(f)
            Return mFonts.Count - 1
        End Function

        Public Function TextureFont_CreateCustom(ByVal sName As String, ByVal iTexture As Integer, ByVal iCount As Integer, ByVal chars() As TV_TEXTUREFONT_CHAR) As Integer
            Dim c(iCount - 1) As TV_TEXTUREFONT_CHAR
            Array.Copy(chars, c, Math.Min(iCount, chars.Length))
            mFonts.Add(New FontData With {.Texture = iTexture, .Chars = c})
            Return mFonts.Count - 1
        End Function

        Private Function Fnt(ByVal iFont As Integer) As FontData
            Return If(iFont >= 0 AndAlso iFont < mFonts.Count, mFonts(iFont), Nothing)
        End Function

        Public Function TextureFont_GetTexture(ByVal iFont As Integer) As Integer
            Dim f = Fnt(iFont)
            Return If(f Is Nothing, 0, f.Texture)
        End Function

        Public Sub TextureFont_GetFontData(ByVal iFont As Integer, ByRef iCount As Integer, ByRef chars() As TV_TEXTUREFONT_CHAR)
            Dim f = Fnt(iFont)
            If f Is Nothing Then iCount = 0 : Return
            iCount = f.Chars.Length
            If chars Is Nothing OrElse chars.Length < iCount Then ReDim Preserve chars(iCount - 1)
            Array.Copy(f.Chars, chars, iCount)
        End Sub

        ' Width is the sum of the glyph advances, height the tallest glyph (line breaks start a new line).
        Public Sub TextureFont_GetTextSize(ByVal sText As String, ByVal iFont As Integer, ByRef fWidth As Single, ByRef fHeight As Single)
            fWidth = 0 : fHeight = 0
            Dim f = Fnt(iFont)
            If f Is Nothing OrElse sText Is Nothing Then Return
            Dim lineW As Single = 0, lineH As Single = 0
            For Each c As Char In sText & vbLf
                If c = vbLf Then
                    fWidth = Math.Max(fWidth, lineW) : fHeight += lineH : lineW = 0 : lineH = 0
                Else
                    For Each ch In f.Chars
                        If ch.iAsciiChar = AscW(c) Then lineW += ch.fX2 - ch.fX1 : lineH = Math.Max(lineH, ch.fY2 - ch.fY1) : Exit For
                    Next
                End If
            Next
        End Sub

        Public Sub TextureFont_DrawText(ByVal sText As String, ByVal x As Single, ByVal y As Single, ByVal iColor As Integer, Optional ByVal iFont As Integer = 0)
        End Sub

        Public Sub Action_BeginText(Optional ByVal bSmooth As Boolean = False)
            mInText = True
        End Sub

        Public Sub Action_EndText()
            mInText = False
        End Sub
    End Class

End Namespace
