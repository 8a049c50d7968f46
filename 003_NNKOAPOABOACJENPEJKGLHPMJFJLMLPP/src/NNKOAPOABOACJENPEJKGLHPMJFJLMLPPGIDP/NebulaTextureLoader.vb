' Loads a nebula's texture and renders text into named textures. LoadNebula copies density, mass,
' scale modifier and name from the matching dot into the shared current nebula. It derives density
' when that is zero, then caches the model texture or falls back to another LoadNebula overload.
' CreateTextTexture draws a string on the shared text surface and snapshots it as a static texture
' under the given name.
Imports System.Drawing.Imaging
Imports System.Math

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NebulaTextureLoader
    Public Index As Integer
    Private Nebula As NebulaSettings

    Public Function LoadNebula(ByVal FullPath As String) As String
        Dim ModelPath As String
        Dim RelativePath As String
        Dim ModelName As String

        Dim temp As Integer
        'Grab dot
        temp = Modules.Bodies.GetDotIndex(FullPath)
        ' GetDotIndex signals a missing dot with -99; returning Nothing here leaves the current
        ' nebula untouched and gives the caller no texture name.
        If temp = -99 Then
            'Cannot find blank dot
            Modules.Core.LogError("Cannot find blank dot " & FullPath, Nothing)
            Return Nothing
        Else
            Modules.Scene.CurrentNebula.Density = Modules.Dots(temp).Density
            Modules.Scene.CurrentNebula.Mass = Modules.Dots(temp).Mass
            Modules.Scene.CurrentNebula.BodyScaleMod = Modules.Dots(temp).BodyScaleMod

            'Set name
            Modules.Scene.CurrentNebula.DisplayName = Modules.Dots(temp).Name
            Modules.Scene.CurrentNebula.Name = Modules.Dots(temp).Name
        End If


        ' A zero density means the dot supplied none, so it is derived from mass and BodyScaleMod
        ' instead.
        If Modules.Scene.CurrentNebula.Density = 0 Then
            Modules.Scene.CurrentNebula.Density = Modules.Bodies.CalculateDensity(Modules.Scene.CurrentNebula.Mass, Modules.Scene.CurrentNebula.BodyScaleMod)
        End If

        RelativePath = FullPath & EncodedStrings.Table.GetString(152870)
        ModelPath = Paths.GetDataPath() & RelativePath & EncodedStrings.Table.GetString(152888)
        ' ModelName, not the file path, is the cache key and the value returned, so callers look
        ' the texture up by it.
        ModelName = RelativePath & EncodedStrings.Table.GetString(152900)

        If Paths.FileExists(ModelPath) Then
            Modules.TextureSettings.SetLoadMode(TextureOptions.LoadMode.Normal)
            Modules.TextureCache.Load(ModelPath, ModelName)
        Else
            ' With no model file under the data path, another overload is called with the same
            ' ModelName, which is still returned below.
            LoadNebula(-99, ModelName, 64)
        End If

        Return ModelName
    End Function

    Public Sub New()

    End Sub


    Public Function CreateTextTexture(ByVal FontFace As String, ByVal NewTextureName As String, ByRef Width As Single, ByRef Height As Single) As String
        Dim NewFont As MTV3D65.TVScreen2DText

        NewFont = New MTV3D65.TVScreen2DText

        Dim AlphaTest As Boolean
        Dim BlendMode As Integer

        ' Any texture already holding NewTextureName is deleted first, so repeated calls replace
        ' the old text texture.
        Modules.TextureFactory.DeleteTexture(Modules.D3DUtils.GetTex(NewTextureName))

        '*************************************************************************************
        'Create the new texture

        SurfaceHelper.CreateSurface(Modules.TextSurface, True, 256, -1)

        'Need to set blending mode so that it doesn't blend with the original background image itself
        Modules.Screen2D.Settings_GetAlphaTest(AlphaTest, BlendMode)

        Modules.Screen2D.Settings_SetAlphaBlending(False, MTV3D65.CONST_TV_BLENDINGMODE.TV_BLEND_NO)
        Modules.Screen2D.Settings_SetAlphaTest(False)
        Modules.TextSurface.StartRender(False)

        Modules.Screen2D.Draw_FilledBox(0, 0, 500, 500, Modules.TV65Colors.Black)

        NewFont.TextureFont_DrawText(FontFace, 0, 0, Modules.TV65Colors.Green, Modules.Core.GetFont(15))

        ' Width and Height are ByRef, so the caller receives the measured size of the drawn text,
        ' which can be smaller than the 256 by 256 texture.
        NewFont.TextureFont_GetTextSize(FontFace, Modules.Core.GetFont(15), Width, Height)


        Modules.TextSurface.EndRender()
        Modules.TextSurface.CreateStaticTextureFromRenderSurface(256, 256, -327764, NewTextureName)

        ' Render states are reset after the snapshot because alpha blending and alpha testing were
        ' switched off above.
        Modules.Scene.ResetRenderStates()


        Return NewTextureName
    End Function
End Class
End Namespace
