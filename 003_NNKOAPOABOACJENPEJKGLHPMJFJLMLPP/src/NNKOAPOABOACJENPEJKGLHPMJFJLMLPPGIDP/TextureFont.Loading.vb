Imports System.IO
Imports System.Xml
Imports System.Math

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class TextureFont
    Private FontId As Integer 'Font
    Private FontChars() As MTV3D65.TV_TEXTUREFONT_CHAR
    Private TextureId As Integer
    Private TextureInfo As MTV3D65.TV_TEXTURE
    Public Name As String

    Private Structure LoadedFont
        Public Name As String
        Public Id As Integer
    End Structure

    ''' <summary>
    ''' Slot 0 is never filled. Lookups start at index 1, and each new font is added at the end.
    ''' </summary>
    Private Shared LoadedFonts(0) As LoadedFont

    'Remember to path the same as the actuall font name. I didn't do this initially and
    'because it was loaded using loadtexture its path is different(similar to fonts) to fonts
    'which means that it constantly unloads and reloads each frame. Bad times...
    Public Shared Function Create(ByVal Name As String, ByVal FontName As String, ByVal Size As Integer, ByVal bBold As Boolean, ByVal bItalic As Boolean, ByVal Antialised As Boolean, ByVal bUnderline As Boolean) As TextureFont
        Dim Char_Count As Integer
        Dim NewFont As New TextureFont

        NewFont.Name = Name 'Remember to path the same as the actuall font name. I didn't do this initially and
        'because it was loaded using loadtexture its path is different(similar to fonts) to fonts
        'which means that it constantly unloads and reloads each frame. Bad times...

        'create our font
        NewFont.FontId = Modules.Text2D.TextureFont_Create(Name, FontName, Size, bBold, bItalic, Antialised, bUnderline)

        'get texture created with font
        NewFont.TextureId = Modules.Text2D.TextureFont_GetTexture(NewFont.FontId)

        ' Room is made for 512 entries, then the array is cut down to the count the engine
        ' reports.
        ReDim NewFont.FontChars(511)
        Char_Count = 0
        Modules.Text2D.TextureFont_GetFontData(NewFont.FontId, Char_Count, NewFont.FontChars)
        Array.Resize(NewFont.FontChars, Char_Count)
        'create our texture that contains the text created

        NewFont.TextureInfo = Modules.TextureFactory.GetTextureInfo(NewFont.TextureId)


        Return NewFont
    End Function

    Public Shared Function LoadCustomFont(ByVal FontName As String, ByVal Size As Single) As Integer
        ' The key is the name and size joined by a dot, so FontName "Arial" with Size 12 looks for
        ' "Arial.12".
        Return LoadCustomFont(FontName & "." & Size.ToString)
    End Function

    Public Shared Function LoadCustomFont(ByVal FontName As String) As Integer
        Dim i As Integer
        Dim FontDoc As XmlDocument
        Dim pNodes As XmlNodeList
        Dim iHead As Integer

        Dim Chars() As MTV3D65.TV_TEXTUREFONT_CHAR
        Dim NewChar As MTV3D65.TV_TEXTUREFONT_CHAR

        'Check to see if the font has already been loaded.
        For i = 1 To LoadedFonts.GetUpperBound(0) Step 1
            'If the font name equates to fontname then return font id
            'Added lcase to both sides.
            If FontName.ToLower = LoadedFonts(i).Name.ToLower Then Return LoadedFonts(i).Id
        Next

        Try
            FontDoc = New XmlDocument
            ' With no resolver, the loader does not fetch external DTDs or entities.
            FontDoc.XmlResolver = Nothing
            FontDoc.Load(Paths.GetFontPath() & FontName & ".xml")

            pNodes = FontDoc.SelectNodes("font/entry")

            ' An empty entry list gives a zero-length array here.
            ReDim Chars(pNodes.Count - 1)
            iHead = 0

            For Each pNode As XmlNode In pNodes
                NewChar = New MTV3D65.TV_TEXTUREFONT_CHAR
                ' A missing child node or text that will not parse throws. The Catch below then
                ' returns -1.
                NewChar.fX1 = Single.Parse(pNode.SelectSingleNode("x1").InnerText)
                NewChar.fX2 = Single.Parse(pNode.SelectSingleNode("x2").InnerText)
                NewChar.fY1 = Single.Parse(pNode.SelectSingleNode("y1").InnerText)
                NewChar.fY2 = Single.Parse(pNode.SelectSingleNode("y2").InnerText)
                NewChar.iAsciiChar = CInt(pNode.SelectSingleNode("asciicode").InnerText)

                Chars.SetValue(NewChar, iHead)
                iHead += 1
            Next

            'Load the font texture and get the texture id.
            Dim iTex As Integer
            ' The image must have the same base name as the XML file.
            iTex = Modules.TextureFactory.LoadTexture(Paths.GetFontPath() & FontName & ".png")

            'Create the font object and get the font id.

            Dim iID As Integer
            iID = Modules.Text2D.TextureFont_CreateCustom(FontName, iTex, Chars.Length, Chars)

            'Add font to list and return font id
            ReDim Preserve LoadedFonts(LoadedFonts.GetUpperBound(0) + 1)
            LoadedFonts(LoadedFonts.GetUpperBound(0)).Name = FontName
            LoadedFonts(LoadedFonts.GetUpperBound(0)).Id = iID

            'Return font id
            Return iID
        Catch ex As Exception

            Modules.Core.LogError("Unable to load font.", ex)

            Return -1

        End Try

    End Function

    Public Sub Save(ByVal FullPath As String)
        'SAVE TEXTURE REQUIRES ABSOLUTE PATH
        Modules.TextureFactory.SaveTexture(TextureId, FullPath & Name & ".png", CType(4, MTV3D65.CONST_TV_IMAGEFORMAT))

        System.IO.File.WriteAllText(FullPath & Name & ".xml", XmlHelper.SerializeToString(FontChars))


    End Sub
End Class
End Namespace
