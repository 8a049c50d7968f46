' Draws a full-screen lens flare effect based on where one body appears on screen. Each SetFlares
' call first runs InitFlares until setup succeeds, which builds a render surface and an effect
' shader. It then passes the body's screen position, scaled to 0 to 1, to the shader, copies the
' main buffer into the surface and draws that surface back through the shader. NewFlares and texlf
' record a successful setup.
Imports MTV3D65

Namespace UniverseSandbox
Public Class LensFlares
    Private oShader As TVShader
    Public LensFlareShader As TVShader
    Public LensFlaresSurface As TVRenderSurface
    Public texlf As Integer
    Public NewFlares As Boolean
    Public Sub New()
	End Sub
    Public Sub InitFlares()
        ' c is never changed, so only the LensFlares setting gates setup.
        Dim c As Boolean = True
        If Globals.Hardware.ShadersSupported Then
            Dim g As String
            Try
                If Globals.Settings.Graphics.LensFlares And c Then
                    Globals.Log.WriteLine("", False)
                    LensFlaresSurface = Globals.Scene.CreateRenderSurfaceEx(-1, -1, CONST_TV_RENDERSURFACEFORMAT.TV_TEXTUREFORMAT_A8R8G8B8, True, True, 1.0F)
                    LensFlareShader = Globals.Scene.CreateShader("")
                    g = FileUtils.GetDataPath("")
                    LensFlareShader.CreateFromEffectFile(ShaderLoader.Unpack(g))
                    ShaderLoader.CleanUp()
                    texlf = LensFlaresSurface.GetTexture()
                    NewFlares = True
                    Globals.Log.WriteLine("", False)
                End If
            Catch ex As Exception
                ' Partly built objects are destroyed and set to Nothing, and NewFlares stays
                ' False, so the next SetFlares call retries setup.
                If LensFlareShader IsNot Nothing Then
                    LensFlareShader.Destroy()
                    LensFlareShader = Nothing
                End If
                If LensFlaresSurface IsNot Nothing Then
                    LensFlaresSurface.Destroy()
                    LensFlaresSurface = Nothing
                End If
                ShaderLoader.CleanUp()
                Globals.Log.WriteError("", ex)
            End Try
        End If
    End Sub
    Public Sub SetFlares()
        Dim index As Integer
        Dim screenx As Single
        Dim screeny As Single
        Try
            If Globals.Hardware.ShadersSupported Then
                ' Setup is retried on every call until it succeeds, even while the setting is off.
                If Not NewFlares Then
                    InitFlares()
                End If
                ' Only the body with index 1 is tracked.
                index = 1
                If Globals.BodyIndex.Exists(index) Then
                    Globals.MathLib.Project3DPointTo2D(Globals.Bodies(index).GetPosition(), screenx, screeny, False)
                    If LensFlareShader IsNot Nothing Then
                        ' Dividing by the display size turns pixels into 0 to 1 coordinates. For
                        ' example, x = 640 on a 1280-wide display gives 0.5.
                        LensFlareShader.SetEffectParamVector2("", New TV_2DVECTOR(screenx / Globals.Display.GetWidth(), screeny / Globals.Display.GetHeight()))
                    End If
                    Globals.DebugInfo.Print("" & CStr(screenx / Globals.Display.GetWidth()) & "" & CStr(screeny / Globals.Display.GetHeight()))
                    If Globals.Settings.Graphics.LensFlares Then
                        If texlf = 0 Then
                            InitFlares()
                        End If
                        ' Copying the finished frame into the surface makes it readable as texlf,
                        ' which the quad covering 0 to 1 then redraws through the shader.
                        LensFlaresSurface.BltFromMainBuffer()
                        Globals.Screen2D.Action_Begin2D()
                        Globals.Screen2D.Draw_FullscreenQuadWithShader(LensFlareShader, 0.0F, 0.0F, 1.0F, 1.0F, texlf)
                        Globals.Screen2D.Action_End2D()
                    End If
                End If
            End If
        Catch ex As Exception
            Globals.Log.WriteError("", ex)
        End Try
    End Sub
End Class
End Namespace
