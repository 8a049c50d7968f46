' Keeps the program's lamps in a dictionary keyed by IDs that rise from 1, and creates, destroys
' and queries them by count or by distance. Two extra light sources and a fader drive a separate
' effect. InitLights sets them up and starts the fader, and also tries to build the lighting
' shader. Update_NOLight feeds the fader's alpha into every lamp until it reaches 1, and
' UpdateLighting switches the screen source according to how many lamps remain. GenerateLights
' resets engine lights and mesh shaders, and when shader lighting is off and no engine light is
' active it adds one distant fallback light.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class LightManager

    Public ShaderLightingEnabled As Boolean

    Public SupportsShaders As Boolean

    Public Lighting_Disabled As Boolean

    Public UsingLightMesh As Boolean

    Private Lights_Shader As MTV3D65.TVShader
    Private LightID As ULong
    Private InitializedLightShader As Boolean

    Public ShaderAvailable As Boolean
    Public NOLightFader As LightFader
    Public NOLightScreen As NOLightSource
    Public NOLightSystem As NOLightSource

    Public Lights As Dictionary(Of ULong, Lamp)

    Private AmbientColor As MTV3D65.TV_4DVECTOR

    ''' <summary>
    ''' Counts every stored entry, including lamps whose HasBeenDestroyed is set.
    ''' </summary>
    Public ReadOnly Property LightCount() As Integer
        Get
            Return Lights.Values.Count
        End Get
    End Property

    ''' <summary>
    ''' Counts undestroyed lamps, then subtracts one for each of the two sources whose lamp is
    ''' active; with 5 undestroyed lamps and both sources active the result is 3.
    ''' </summary>
    Public ReadOnly Property ActiveLightCount() As Integer
        Get
            Dim Count As Integer = 0
            For Each plishtish As PointLamp In Lights.Values
                If plishtish.HasBeenDestroyed = False Then
                    Count += 1
                End If

            Next
            If NOLightScreen.Lamp.GetActive = True Then Count -= 1
            If NOLightSystem.Lamp.GetActive = True Then Count -= 1
            Return Count
        End Get
    End Property

    Public Sub Update_NOLight()
        NOLightFader.Update()
        ' While alpha is below 1, every lamp's factor is scaled by it and both sources recompute;
        ' once alpha is exactly 1, the per-lamp and photon work is skipped.
        If NOLightFader.GetAlpha = 1 Then Exit Sub
        For Each plishtish As PointLamp In Lights.Values
            plishtish.SetFactor(NOLightFader.GetAlpha)
        Next
        NOLightScreen.FormulatePhotons()
        NOLightSystem.FormulatePhotons()
    End Sub

    Public Sub GenerateLights()
        ' With flag 1060 set, nothing is reset and existing engine lights stay as they are.
        If AppData.Store.GetFlag(1060) Then Exit Sub

        LightEngine.DeleteAllLights()
        LightEngine.SetGlobalAmbient(0, 0, 0)

        ' Nodes are indexed 1 through NodeCount inclusive; each meshed node has its shader cleared
        ' and is enabled to match its own visibility.
        For LightNode As Integer = 1 To NodeCount()
            If Nodes(LightNode).HasMesh() Then
                Meshes(Nodes(LightNode).GetMeshIndex()).SetShader(Nothing)
                Meshes(Nodes(LightNode).GetMeshIndex()).Enable(Nodes(LightNode).Visible)
            End If
        Next


        ' With shader lighting on, meshes have already lost their shaders and no engine lights are
        ' created here.
        If Lighting.ShaderLightingEnabled Then Exit Sub


        LightEngine.SetSpecularLighting(True)

        DebugConsole.WriteLine("About to start creating lights. Lights found: " & LightEngine.GetActiveCount, False)
        DebugConsole.WriteValue(AppData.Store.GetText(92470), LightEngine.GetActiveCount, "", True, 1)
        '----------------------------- Generate lighting

        If LightEngine.GetActiveCount() = 0 Then
            DebugConsole.WriteLine(AppData.Store.GetText(92494), False)

            Dim tempa As Single = 0.8
            RenderOptions.FallbackLightIndex = LightEngine.CreatePointLight(Vec3(100000.0F, 0.0F, 0.0F), tempa, tempa, tempa, 200000.0F, AppData.Store.GetText(92524), 0.01)

            LightEngine.EnableLight(RenderOptions.FallbackLightIndex, True)
        End If


    End Sub

    Public Sub New()
        AmbientColor = New MTV3D65.TV_4DVECTOR
        Lights = New Dictionary(Of ULong, Lamp)
        LightID = 0
    End Sub

    ''' <summary>
    ''' The getter returns only the x component; setting 0.3 stores (0.3, 0.3, 0.3, 1), while
    ''' AmbientColor_Vector can store unequal components of which this reports only x.
    ''' </summary>
    Public Property AmbientLight() As Single
        Get
            Return AmbientColor.x
        End Get
        Set(ByVal Value As Single)
            AmbientColor.x = Value
            AmbientColor.y = Value
            AmbientColor.z = Value
            AmbientColor.w = 1
        End Set
    End Property
    
    Public Property AmbientColor_Vector As MTV3D65.TV_4DVECTOR
        Get
            Return AmbientColor
        End Get
        Set(ByVal Value As MTV3D65.TV_4DVECTOR)
            AmbientColor = Value
        End Set
    End Property

    ''' <summary>
    ''' LightID starts at 0 and is incremented before returning, so the first ID is 1 and every read
    ''' of this property consumes a new ID.
    ''' </summary>
    Private ReadOnly Property NewLightID() As ULong
        Get
            If LightID > ULong.MaxValue Then
                Throw New ArgumentOutOfRangeException("Ran out of IDs", New Exception)
            End If
            LightID += 1
            Return LightID
        End Get
    End Property

    Public Sub InitLights()
        ' InitializedLightShader becomes true only when shader creation succeeds, so after a
        ' failure each call reapplies colors and falloff, restarts the fader and retries the
        ' shader.
        If AppData.Store.GetFlag(1064) Then

            If InitializedLightShader Then Exit Sub

            NOLightScreen.SetColor(New Geometry.Vec3d(100, 0, 0))

            NOLightSystem.SetColor(New Geometry.Vec3d(0, 0, 0))

            NOLightSystem.Emitter.SetFalloff(LightingTypes.FalloffMode.Quadratic)
            NOLightScreen.Emitter.SetFalloff(LightingTypes.FalloffMode.Quadratic)

            NOLightFader.SetSpeed(2)

            NOLightFader.Start()

            ' On a creation failure ShaderAvailable is false and ShaderLightingEnabled keeps
            ' whatever value it had.
            If Not RenderOptions.DisableShaders Then
                Dim hurp As String
                Try
                    Lights_Shader = Scene.CreateShader(AppData.Store.GetText(92586))
                    hurp = ShaderLibrary.GetEffect(AppData.Store.GetText(92606))
                    Lights_Shader.CreateFromEffectString(hurp)
                    InitializedLightShader = True
                    ShaderAvailable = True
                    DebugConsole.WriteLine("Initialized lighting shader!", False)
                    ShaderLightingEnabled = True
                Catch ex As Exception
                    ShaderAvailable = False
                    DebugConsole.WriteError("Failure creating mesh lighting shader. Error: ", ex)
                    Try
                        ' Wrapped separately because Lights_Shader may not exist if CreateShader
                        ' itself threw.
                        DebugConsole.WriteError("Last error: " & Lights_Shader.GetLastError(), Nothing)
                    Catch ex2 As Exception
                        DebugConsole.WriteError(AppData.Store.GetText(92756), ex2)
                    End Try
                End Try
                ' Runs whether or not creation succeeded; a version below 2 clears only
                ' ShaderLightingEnabled, leaving ShaderAvailable and InitializedLightShader as
                ' set, and a failed query changes no flag.
                Try
                    Dim v As Single = DeviceInfo.GetMaxVertexShaderVersion
                    If v < 2 Then
                        DebugConsole.WriteError("This computer does not support vertex shader version 2.0, it only supports: " & v & ", setting InitializedLightShader to false", Nothing)
                        ShaderLightingEnabled = False
                        Exit Sub
                    End If
                Catch ex As Exception
                    DebugConsole.WriteError("Failure getting vertex shader version. Error: ", ex)
                End Try

            End If
        End If
    End Sub

    Public Function NewPointLight() As PointLamp

        ' Default lamp at (0, 100, 0), radius 10, white diffuse and specular, then given a very
        ' large range.
        Dim Return_Light As PointLamp = NewPointLight(Vec3(0, 100, 0), 10, New MTV3D65.TV_4DVECTOR(1, 1, 1, 1), New MTV3D65.TV_4DVECTOR(1, 1, 1, 1))
        Return_Light.SetRange(1.49597870691E+13)

        Return Return_Light
    End Function

    Public Function NewPointLight(ByVal Position As MTV3D65.TV_3DVECTOR, ByVal Radius As Single, ByVal Diffuse As MTV3D65.TV_4DVECTOR, ByVal Specular As MTV3D65.TV_4DVECTOR) As PointLamp

        ' Each lamp takes a fresh ID and is stored under its GetObjectID value; Dictionary.Add
        ' throws if that key is already present.
        Dim NewLight As PointLamp = New PointLamp(NewLightID)
        NewLight.LampType = LampTypes.PointLight

        NewLight.SetPosition(Position)
        NewLight.SetRadius(Radius)
        NewLight.SetDiffuse(Diffuse)
        NewLight.SetSpecular(Specular)

        Lights.Add(NewLight.GetObjectID(), NewLight)

        Return NewLight
    End Function

    ''' <summary>
    ''' A null lamp is ignored; an unregistered lamp is still disposed.
    ''' </summary>
    Public Sub Destroy(ByVal Light As Lamp)
        If Light IsNot Nothing Then
            If Lights.ContainsKey(Light.GetObjectID) Then
                Lights.Remove(Light.GetObjectID)
            End If
            Light.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Both sources are destroyed before the stored lamps.
    ''' </summary>
    Public Sub CleanupLights()
        NOLightSystem.Destroy()
        NOLightScreen.Destroy()

        DestroyLights()
    End Sub

    Public Sub DestroyLights()
        ' Lamps are disposed during enumeration and the dictionary is cleared only afterwards, so
        ' the collection is not changed while it is being iterated.
        For Each lir As PointLamp In Lights.Values
            lir.Dispose()
        Next
        Lights.Clear()
    End Sub

    Public Function GetLightsWithinRange(ByVal Volume As MTV3D65.TV_3DVECTOR) As List(Of PointLamp)
        Dim Return_List As New List(Of PointLamp)
        For Each plishtish As PointLamp In Lights.Values
            ' Invisible lamps are skipped, and the test is strict, so a point exactly at a lamp's
            ' radius is excluded.
            If plishtish.Visible AndAlso MathLibrary.GetDistanceVec3D(Volume, plishtish.GetPosition) < plishtish.GetRadius() Then
                Return_List.Add(plishtish)
            End If
        Next
        Return Return_List
    End Function

    Public Function GetLightingDisabled() As Boolean
        ' True only when Lighting_Disabled is set and there are no stored lamps or none active.
        If Lighting_Disabled Then
            If LightCount = 0 Then Return True
            If ActiveLightCount = 0 Then Return True
        End If
        Return False
    End Function

    Public Sub UpdateLighting()
        ' Both sources are updated on every call, whatever the flag.
        NOLightScreen.Update()
        NOLightSystem.Update()

        If Lighting_Disabled Then
            If LightCount = 0 Then
                NOLightScreen.TurnOFF()
            ElseIf ActiveLightCount = 0 Then
                ' With lamps stored but none active, the screen source turns off unless the view
                ' is both focused and following, in which case its state is left unchanged.
                If Not ViewState.IsFocused() Or Not ViewState.IsFollowing Then
                    NOLightScreen.TurnOFF()
                End If
            Else
                NOLightScreen.TurnON()
            End If
        End If

    End Sub

End Class
End Namespace
