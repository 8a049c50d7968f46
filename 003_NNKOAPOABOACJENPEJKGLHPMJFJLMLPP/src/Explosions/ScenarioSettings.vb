' Copies a scenario's loaded SettingsData into shared Globals state: gravity, time-step mode,
' collision merging, trail length, label visibility and view mode. It then sets the camera target
' and selects object 0. ApplyLoadedSettings reads LoadedSettings, so that field must be filled
' before the call.
Imports MTV3D65
Namespace Explosions
Partial Public Class ScenarioSettings
    Private LoadedSettings As ScenarioSettings.SettingsData
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub ApplyLoadedSettings()
        ' When Loader.Strings.Skip(484) is true, the method returns before any global setting is
        ' touched.
        If Loader.Strings.Skip(484) Then
            Return
        End If
        Globals.Physics.GravitationalParameter = LoadedSettings.MassScale * 398594343996000.0
        ' A TimeStep of exactly -1.0 selects automatic stepping; any other value is applied as a
        ' fixed step, and both branches leave the step unlocked.
        If LoadedSettings.TimeStep = -1.0 Then
            Globals.Settings.AutoTimeStep = True
            Globals.Settings.TimeStepLocked = False
        Else
            Globals.Settings.AutoTimeStep = False
            Globals.Settings.TimeStepLocked = False
            Globals.Simulation.Controls.SetTimeStep(LoadedSettings.TimeStep)
        End If
        ' Either of two mode strings turns merging on; any other CollisionMode turns it off.
        If LoadedSettings.CollisionMode = Loader.Strings.Get(33314) Or LoadedSettings.CollisionMode = Loader.Strings.Get(33320) Then
            Globals.Simulation.MergeCollisions = True
        Else
            Globals.Simulation.MergeCollisions = False
        End If
        ' A TrailLength of -1 or below keeps the current trail length.
        If LoadedSettings.TrailLength > -1 Then
            Globals.Simulation.Trails.Length = LoadedSettings.TrailLength
        End If
        ' Only the loaded value is lowercased before the comparison.
        If LoadedSettings.ShowLabels.ToLower() = Loader.Strings.Get(33336) Then
            Globals.Settings.LabelsVisible = True
        Else
            Globals.Settings.LabelsVisible = False
        End If
        ' A ViewMode that matches no case leaves ViewModeName as it was.
        Select Case LoadedSettings.ViewMode
            Case Loader.Strings.Get(33348)
                Globals.Settings.ViewModeName = Loader.Strings.Get(33362)
            Case Loader.Strings.Get(33376), Loader.Strings.Get(33396)
                Globals.Settings.ViewModeName = Loader.Strings.Get(33418)
            ' Only this branch also turns camera following off.
            Case 0, Loader.Strings.Get(33438), Loader.Strings.Get(33450)
                Globals.Camera.SetFollowing(False)
                Globals.Settings.ViewModeName = Loader.Strings.Get(33464)
            Case Loader.Strings.Get(33478)
                Globals.Settings.ViewModeName = Loader.Strings.Get(33500)
        End Select
        Globals.Simulation.Controls.SetCameraTarget(LoadedSettings.CameraTarget)
        ' Every call ends by selecting object 0, after the camera target is set.
        Globals.Simulation.Controls.SelectObject(0)
    End Sub
End Class
End Namespace
