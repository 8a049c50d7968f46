' Adapts the Squid GUI renderer interface to the TV3D engine objects reached through GFX. Squid
' asks for textures and fonts by name and gets integer ids back, then passes those ids to the size
' queries and draw calls. GetTexture and GetFont memoize ids in dictionaries keyed by the
' requested name, so each name is loaded at most once per renderer instance. The draw methods turn
' Squid's position-plus-size rectangles into corner coordinates, and StartBatch and EndBatch
' bracket text drawing.
Imports System.Management
Imports MTV3D65

Namespace Gui
    Public Class SquidRenderer
        Implements Squid.ISquidRenderer

#Region "Public Methods"
        ''' <summary>
        ''' Keyed by the name Squid requested. It holds ids from either source GetFont consults, so
        ''' a cached name skips both lookups.
        ''' </summary>
        Private _fontCache As New Dictionary(Of String, Integer)
#Region "GFX"
        ''' <summary>
        ''' Resolves a path to an engine texture id. Paths starting with "Resources/" come from
        ''' ResourceLoader. Any other path is loaded from the data path and reloaded at its real
        ''' size when a dimension is not a power of two.
        ''' </summary>
        Public Function GetTexture(ByVal FILE As String) As Integer Implements Squid.ISquidRenderer.GetTexture

            Dim texInfo As TV_TEXTURE
            Dim texId As Integer
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2768) Then
                If _textureCache.ContainsKey(FILE) Then Return _textureCache(FILE)
                ' Set before either loading branch, so both the ResourceLoader and TexFactory
                ' loads run under the Gui usage.
                GFX.TexturePool.SetUsage(GfxTypes.TextureUsage.Gui)
                If FILE.StartsWith("Resources/") Then
                    _textureCache.Add(FILE, GFX.ResourceLoader.GetTex(FILE))
                    Return _textureCache(FILE)
                End If
                ' The first load passes -1 for width and height. The real dimensions read back on
                ' the next line decide whether a second load is needed.
                texId = GFX.TexFactory.LoadTexture(Paths.GetDataPath() & FILE, FILE, -1, -1, CType(-327764, CONST_TV_COLORKEY), False)
                texInfo = GFX.TexFactory.GetTextureInfo(texId)
            End If
            'problem with textures with irregular dimensions
            If Not MathUtil.IsPowerOfTwo(texInfo.RealWidth) OrElse Not MathUtil.IsPowerOfTwo(texInfo.RealHeight) Then
                ' For example, a 300x200 image fails the power-of-two test, so it is deleted and
                ' reloaded with 300 and 200 passed explicitly.
                GFX.TexFactory.DeleteTexture(texId)
                texId = GFX.TexFactory.LoadTexture(Paths.GetDataPath() & FILE, FILE, texInfo.RealWidth, texInfo.RealHeight, CType(-327764, CONST_TV_COLORKEY), False)
            End If
            ' Only ids above zero are cached, so a failed load is attempted again on the next
            ' request for that file.
            If texId > 0 Then _textureCache.Add(FILE, texId)
            Return texId

        End Function
        Private _textureCache As New Dictionary(Of String, Integer)
#End Region
#Region "TEXTCRAP"
        ''' <summary>
        ''' Checked before PrivateFonts, so a definition here wins over a private font with the same
        ''' name.
        ''' </summary>
        Private _fontDefinitions As New Dictionary(Of String, Squid.Font)
        ''' <summary>
        ''' Returns -1 when neither source knows the name. That -1 is not cached, so a later lookup
        ''' for the same name searches both sources again.
        ''' </summary>
        Public Function GetFont(ByVal fontName As String) As Integer Implements Squid.ISquidRenderer.GetFont

            Dim fontId As Integer
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2772) Then
                If _fontCache.ContainsKey(fontName) Then Return _fontCache(fontName)

                If _fontDefinitions.ContainsKey(fontName) Then
                    Dim fontDef = _fontDefinitions(fontName)
                    fontId = GFX.TF.TextureFont_Create(fontDef.Name, fontDef.Family, fontDef.Size, fontDef.Bold, fontDef.Underlined, fontDef.Italic, fontDef.International, True)
                    _fontCache.Add(fontName, fontId)
                    Return fontId
                End If

                Dim SYSFont As Integer = PrivateFonts.GetFontId(fontName)
                If SYSFont <> -1 Then
                    _fontCache.Add(fontName, SYSFont)
                    Return SYSFont
                End If

                Return -1
            End If

            Return fontId

        End Function
        Public Function GetTextSize(ByVal text As String, ByVal FONT_ID As Integer) As Squid.Point Implements Squid.ISquidRenderer.GetTextSize

            Dim textWidth As Single = 0
            Dim textHeight As Single = 0

            GFX.TF.TextureFont_GetTextSize(text, FONT_ID, textWidth, textHeight)

            Dim size As New Squid.Point

            ' Truncation drops the fraction, so a measured width of 52.8 reports as 52.
            size.x = CInt(Math.Truncate(textWidth))
            size.y = CInt(Math.Truncate(textHeight))
            Return size

        End Function

#End Region
        Public Function GetTextureSize(ByVal texture As Integer) As Squid.Point Implements Squid.ISquidRenderer.GetTextureSize

            Dim texInfo As TV_TEXTURE = GFX.TexFactory.GetTextureInfo(texture)

            ' Uses RealWidth and RealHeight, the same dimensions GetTexture tests when deciding
            ' whether to reload.
            Dim size As New Squid.Point(texInfo.RealWidth, texInfo.RealHeight)
            Return size

        End Function

#Region "Render Functions"

        Public Sub DrawBox(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal color As Integer) Implements Squid.ISquidRenderer.DrawBox
            ' The far corner is x + w - 1, so x=10 and w=5 covers columns 10 through 14.
            GFX.RFX.Draw_FilledBox(x, y, x + w - 1, y + h - 1, color)
        End Sub
        Public Sub DrawText(ByVal str As String, ByVal x As Integer, ByVal y As Integer, ByVal fontid As Integer, ByVal color As Integer) Implements Squid.ISquidRenderer.DrawText
            GFX.TF.TextureFont_DrawText(str, x, y, color, fontid)
        End Sub
        Public Sub DrawTexture(ByVal texid As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal uv As Squid.UVCoords, ByVal color As Integer) Implements Squid.ISquidRenderer.DrawTexture
            ' The same color goes to all four corners, giving a uniform tint. The UV pair selects
            ' the sub-rectangle of the texture to draw.
            GFX.RFX.Draw_Texture(texid, x, y, x + w - 1, y + h - 1, color, color, color, color, uv.U1, uv.V1, uv.U2, uv.V2)
        End Sub
#End Region

#Region "Sissor"
        Public Sub Scissor(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) Implements Squid.ISquidRenderer.Scissor
            ' Converts the corner pair to an origin plus size, so x1=20 and x2=120 gives a width
            ' of 100.
            GFX.MTV3D.GetViewport.SetTargetArea(x1, y1, x2 - x1, y2 - y1)
        End Sub
#End Region

#Region "BeginEndText"
        ''' <summary>
        ''' Text drawn through DrawText is expected between this call and EndBatch.
        ''' </summary>
        Public Sub StartBatch() Implements Squid.ISquidRenderer.StartBatch
            GFX.TF.Action_BeginText(True)
        End Sub

        Public Sub EndBatch() Implements Squid.ISquidRenderer.EndBatch
            GFX.TF.Action_EndText()
        End Sub
#End Region

        Public Sub Dispose() Implements Squid.ISquidRenderer.Dispose
        End Sub

#End Region

    End Class
End Namespace
