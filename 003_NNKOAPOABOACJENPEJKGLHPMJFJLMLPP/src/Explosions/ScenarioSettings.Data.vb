Namespace Explosions
Partial Public Class ScenarioSettings
    ' The settings a scenario file carries, as ApplyLoadedSettings reads them.
    Public Structure SettingsData
        Public MassScale As Double
        Public TimeStep As Double
        Public CollisionMode As String
        Public TrailLength As Integer
        Public ShowLabels As String
        Public ViewMode As String
        Public CameraTarget As String
    End Structure
End Class
End Namespace
