' Builds a RingSettings value and passes it to AddRing for the body at bodyIndex, from one of
' three inputs: a keyed parameter string, an explicit texture with radii and particle count, or a
' preset name. The parameter path reads each value with GlobalVariables.GetParameter and converts
' it with ParseNumber or ParseDistance, falling back to defaults when a value is missing or out of
' range. The preset path can derive the preset from the body's type name and, for some presets,
' size the ring from the body's radius.
Option Explicit On

Imports System
Imports System.Windows.Forms.CheckedListBox

Namespace UniverseSandbox
Partial Public Class BodySystem


#Region "Body GUI interface"

    ''' <summary>
    ''' Each field starts from a default and is replaced only when the parsed value passes its
    ''' check, so a partial parameter string still yields a usable ring.
    ''' </summary>
    Public Sub AddRingFromParameters(ByVal bodyIndex As Integer, ByVal parameters As String)
        If Not Obfuscation.Runtime.Check(2012) Then
            Dim size As Integer
            Dim settings As RingSettings
            settings = New RingSettings()
            settings.ParticleCount = 500
            ' A parsed count of zero or less leaves the default of 500 particles.
            Dim count As Integer = CInt(GlobalVariables.ParseNumber(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127750), 0)))
            If count > 0 Then
                settings.ParticleCount = count
            End If
            settings.Size = 1.0F
            ' CInt rounds rather than truncates, so a size of 2.6 becomes 3; the override also
            ' needs the looked-up parameter to be non-empty and the size to be non-negative.
            size = CInt(GlobalVariables.ParseNumber(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127764), 0)))
            If GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127786), 0) <> "" AndAlso size >= 0 Then
                settings.Size = size
            End If
            settings.Appearance = GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127808), 0)
            settings.Brightness = 1.0F
            Dim thicknessText As String
            ' Brightness follows the same rule as size, but stays a Single, so fractional values
            ' such as 0.5 survive.
            Dim brightness As Single = CSng(GlobalVariables.ParseNumber(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127832), 0)))
            If GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127850), 0) <> "" AndAlso brightness >= 0.0F Then
                settings.Brightness = brightness
            End If
            settings.MidRadius = GlobalVariables.ParseDistance(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127868), 0), 0)
            settings.HalfWidth = GlobalVariables.ParseDistance(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127878), 0), 0)
            ' The mid-radius and half-width form wins when both are positive, for example mid 100
            ' and half 20 give inner 80 and outer 120. Otherwise the inner and outer radii are
            ' read and the other two are derived, so inner 80 and outer 120 give half 20 and mid
            ' 100.
            If settings.MidRadius > 0.0 And settings.HalfWidth > 0.0 Then
                settings.InnerRadius = settings.MidRadius - settings.HalfWidth
                settings.OuterRadius = settings.MidRadius + settings.HalfWidth
            Else
                settings.InnerRadius = GlobalVariables.ParseDistance(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127898), 0), 0)
                settings.OuterRadius = GlobalVariables.ParseDistance(GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127914), 0), 0)
                settings.HalfWidth = (settings.OuterRadius - settings.InnerRadius) / 2.0
                settings.MidRadius = settings.OuterRadius - settings.HalfWidth
            End If
            settings.PresetName = ""
            settings.Thickness = 1.0
            thicknessText = GlobalVariables.GetParameter(parameters, Obfuscation.Runtime.GetString(127930), 0)
            ' A plain number is taken as the thickness itself, and a negative number keeps 1.0.
            ' Any other non-empty text is parsed as a distance and divided by the half-width, so a
            ' distance of 5 with half-width 20 gives 0.25. The HalfWidth check prevents division
            ' by zero.
            If GlobalVariables.IsNumber(thicknessText) Then
                Dim thickness As Single = CSng(GlobalVariables.ParseNumber(thicknessText))
                If thickness >= 0.0F Then
                    settings.Thickness = thickness
                End If
            ElseIf thicknessText <> "" AndAlso settings.HalfWidth <> 0.0 Then
                Dim distance As Double = GlobalVariables.ParseDistance(thicknessText, 0)
                settings.Thickness = distance / settings.HalfWidth
            End If
            AddRing(bodyIndex, settings)
        End If
    End Sub

    ''' <summary>
    ''' Fills every field from the arguments except the fixed thickness of 0 and the size and
    ''' brightness of 1, with no validation of the radii or count.
    ''' </summary>
    Public Sub AddTexturedRing(ByVal bodyIndex As Integer, ByVal textureName As String, ByVal innerRadius As Double, ByVal outerRadius As Double, ByVal particleCount As Integer)
        Dim settings As RingSettings
        settings.PresetName = ""
        settings.ParticleCount = particleCount
        settings.InnerRadius = innerRadius
        settings.OuterRadius = outerRadius
        ' The texture name is lowercased before storage; a Nothing name throws here before AddRing
        ' is reached.
        settings.TextureName = textureName.ToLower()
        settings.Thickness = 0.0
        settings.Size = 1.0F
        settings.Brightness = 1.0F
        AddRing(bodyIndex, settings)
    End Sub

    ''' <summary>
    ''' The preset is lowercased first, so matching ignores the caller's case.
    ''' </summary>
    Public Sub AddPresetRing(ByVal bodyIndex As Integer, ByVal preset As String, ByVal innerRadius As Double, ByVal outerRadius As Double)
        If Obfuscation.Runtime.Check(2016) Then
            preset = preset.ToLower()
            Dim settings As RingSettings
            Dim bodyType As String
            ' One preset value stands for a choice by body type: the body's lowercased type name
            ' selects a concrete preset, and any unmatched type gets a fallback preset.
            If preset = Obfuscation.Runtime.GetString(127936) Then
                bodyType = GlobalVariables.Bodies(bodyIndex).GetTypeName().ToLower()
                If bodyType = Obfuscation.Runtime.GetString(127954) Then
                    preset = Obfuscation.Runtime.GetString(127970)
                ElseIf bodyType = Obfuscation.Runtime.GetString(127986) Then
                    preset = Obfuscation.Runtime.GetString(128004)
                ElseIf bodyType = Obfuscation.Runtime.GetString(128022) Then
                    preset = Obfuscation.Runtime.GetString(128034)
                ElseIf bodyType = Obfuscation.Runtime.GetString(128046) Then
                    preset = Obfuscation.Runtime.GetString(128062)
                ElseIf bodyType = Obfuscation.Runtime.GetString(128078) Then
                    preset = Obfuscation.Runtime.GetString(128096)
                Else
                    preset = Obfuscation.Runtime.GetString(128114)
                End If
            End If
            ' The particle count depends on the preset. One preset only writes an event-log entry
            ' and returns, so no ring is added for it.
            Select Case preset.ToLower()
                Case Obfuscation.Runtime.GetString(128124)
                    settings.ParticleCount = 1000
                Case Obfuscation.Runtime.GetString(128140)
                    settings.ParticleCount = 500
                Case Obfuscation.Runtime.GetString(128158)
                    settings.ParticleCount = 400
                Case Obfuscation.Runtime.GetString(128176)
                    settings.ParticleCount = 400
                Case Obfuscation.Runtime.GetString(128192)
                    GlobalVariables.EventLog.AddEntry(Obfuscation.Runtime.GetString(128208))
                    Return
                Case Else
                    settings.ParticleCount = 200
            End Select
            ' Two presets scale the radii from the body's radius; a body of radius 10 gets 20 to
            ' 30 or 30 to 50. Every other preset is stored by name in PresetName, and the radii
            ' are not set here.
            Select Case preset
                Case Obfuscation.Runtime.GetString(128266)
                    settings.InnerRadius = 2.0 * GlobalVariables.Bodies(bodyIndex).GetRadius()
                    settings.OuterRadius = 3.0 * GlobalVariables.Bodies(bodyIndex).GetRadius()
                Case Obfuscation.Runtime.GetString(128276)
                    settings.InnerRadius = 3.0 * GlobalVariables.Bodies(bodyIndex).GetRadius()
                    settings.OuterRadius = 5.0 * GlobalVariables.Bodies(bodyIndex).GetRadius()
                Case Else
                    settings.PresetName = preset
            End Select
            ' Preset rings share the textured ring's thickness of 0 and unit size and brightness.
            settings.Thickness = 0.0
            settings.Size = 1.0F
            settings.Brightness = 1.0F
            AddRing(bodyIndex, settings)
        End If
    End Sub

#End Region
End Class
End Namespace
