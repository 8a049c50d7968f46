' Describes one simulated body as a partial class whose state the XML serializer reads and writes
' through string-typed wrapper properties. These wrappers parse incoming text with Simulation
' helpers and format outgoing values with XmlFormat or unit converters, then route the result into
' the typed properties. Most persistent values (name, mass, radius, density, velocity) live in the
' shared m_Data record, while position is held in m_Position. Setting mass or radius raises
' m_NeedsResize. Setting velocity also pushes the value into the physics engine when the body has
' a physics index.
Imports System.Xml.Serialization

Namespace UniverseSandbox
    Partial Public Class Champion

        Private m_Group As BodyGroup
        Private m_Position As Geometry.Vector3D
        Private m_IsFixed As Boolean
        Private m_Spin As Single
        Private m_IsHidden As Boolean
        Private m_Tag As String
        Private m_Trail As Boolean
        Private m_Label As Boolean
        Private m_Glow As Boolean
        Private m_Atmosphere As Boolean
        Private m_Rings As Boolean
        Private m_Clouds As Boolean
        Private m_Selected As Boolean
        Private m_Followed As Boolean
        Private m_NeedsResize As Boolean
        Private m_Destroyed As Boolean
        Private m_LastPosition As Geometry.Vector3D
        Private m_LastVelocity As Geometry.Vector3D
        Private m_Mesh As BodyMesh
        Private m_Effects As BodyEffects
        Private m_Merging As Boolean
        Private m_FrameCount As Integer
        Private m_Initialized As Boolean
        Private m_Collided As Boolean
        Private m_Fade As Single
        ''' <summary>
        ''' Public fields tagged XmlIgnore hold runtime rendering and physics state that is rebuilt
        ''' at run time rather than saved with the scene.
        ''' </summary>
        <XmlIgnore>
        Public IsVisible As Boolean
        <XmlIgnore>
        Public Appearance As BodyAppearance
        <XmlIgnore>
        Public Acceleration As Geometry.Vector3D
        <XmlIgnore>
        Public Force As Geometry.Vector3D
        <XmlIgnore>
        Public RotationMatrix As Geometry.Matrix3D
        <XmlIgnore>
        Public TiltMatrix As Geometry.Matrix3D
        <XmlIgnore>
        Public SpinMatrix As Geometry.Matrix3D
        <XmlIgnore>
        Public WorldMatrix As Geometry.Matrix3D
        Private m_Id As String
        Private m_Dirty As Boolean
        Private m_Data As BodyData
        <XmlIgnore>
        Public IsPinned As Boolean
        <XmlIgnore>
        Public Caption As BodyLabel
        <XmlIgnore>
        Public ParentIndex As Integer?
        Private m_Bounds As Geometry.BoundingVolume
        <XmlIgnore>
        Public Albedo As Single
        <XmlIgnore>
        Public Roughness As Single
        <XmlIgnore>
        Public Shininess As Single
        <XmlIgnore>
        Public TrailLength As Integer
        Private Const TRAIL_SEGMENTS As Integer = 15

        ''' <summary>
        ''' Material defaults are assigned before Initialize runs: albedo 0.3, roughness 0.77 and no
        ''' shininess.
        ''' </summary>
        Public Sub New()
            RuntimeGuard.Loader.Initialize()
            m_Tag = Nothing
            Appearance = New BodyAppearance()
            Albedo = 0.3F
            Roughness = 0.77F
            Shininess = 0.0F
            Initialize()
        End Sub

        ''' <summary>
        ''' Private backing property for the position. Its setter stores the value first and then
        ''' runs CheckPosition on the new coordinates.
        ''' </summary>
        Private Property RawPosition As Geometry.Vector3D
            Get
                Return m_Position
            End Get
            Set(value As Geometry.Vector3D)
                m_Position = value
                CheckPosition()
            End Set
        End Property

        <XmlIgnore>
        Public Property Name As String
            Get
                Return m_Data.Name
            End Get
            Set(value As String)
                m_Data.Name = value
            End Set
        End Property

        <XmlElement("id")>
        Public Property Id As String
            Get
                Return m_Id
            End Get
            Set(value As String)
                ' The id is stored lower-cased, so setting "Earth" reads back as "earth".
                m_Id = value.ToLower()
            End Set
        End Property

        <XmlElement("name")>
        Public Property XmlName As String
            Get
                ' An empty name is returned as Nothing, and the serializer then omits the "name"
                ' element instead of writing an empty one.
                If m_Data.Name = "" Then
                    Return Nothing
                End If
                Return m_Data.Name
            End Get
            Set(value As String)
                m_Data.Name = value
            End Set
        End Property

        <XmlElement("mass")>
        Public Property MassText As String
            Get
                ' Writes the mass converted by MassUnits.ToDisplay, while reading goes through
                ' Simulation.ParseMass. The typed Mass property is always the target, so its
                ' change handling applies on load.
                Return MassUnits.ToDisplay(Mass).ToString() & ""
            End Get
            Set(value As String)
                Mass = Simulation.ParseMass(value)
            End Set
        End Property

        <XmlElement("luminosity")>
        Public Property LuminosityText As String
            Get
                ' Only stars emit a luminosity element. For other body types Nothing suppresses
                ' it, although the setter still accepts a value for any type.
                If [Type] = BodyType.Star Then
                    Return Luminosity.ToString()
                End If
                Return Nothing
            End Get
            Set(value As String)
                Luminosity = Simulation.ParseLuminosity(value)
            End Set
        End Property

        <XmlElement("temperature")>
        Public Property TemperatureText As String
            Get
                ' Same rule as luminosity: temperature is written only for stars.
                If [Type] = BodyType.Star Then
                    Return Temperature.ToString()
                End If
                Return Nothing
            End Get
            Set(value As String)
                Temperature = Simulation.ParseTemperature(value)
            End Set
        End Property

        <XmlIgnore>
        Public Property Luminosity As Double
            Get
                Return UnitConversion.Default.LuminosityFromInternal(LuminosityRaw)
            End Get
            Set(value As Double)
                LuminosityRaw = UnitConversion.Default.LuminosityToInternal(value)
            End Set
        End Property

        <XmlIgnore>
        Public Property Temperature As Double
            Get
                Return UnitConversion.Default.TemperatureFromInternal(TemperatureRaw)
            End Get
            Set(value As Double)
                TemperatureRaw = UnitConversion.Default.TemperatureToInternal(value)
            End Set
        End Property

        <XmlIgnore>
        Public Property Mass As Double
            Get
                Return m_Data.Mass
            End Get
            Set(value As Double)
                ' Assigning the current mass again does nothing. A real change marks the scene's
                ' mass as changed, flags a resize and calls OnMassChanged.
                If value <> m_Data.Mass Then
                    m_Data.Mass = value
                    Simulation.CurrentScene.MassChanged = True
                    m_NeedsResize = True
                    OnMassChanged()
                End If
            End Set
        End Property

        <XmlElement("diameter")>
        Public Property DiameterText As String
            Get
                ' The element holds the diameter, so a radius of 5 is written as 10. On load a
                ' parsed distance of 10 becomes a radius of 5.
                Return (m_Data.Radius * 2.0).ToString() & ""
            End Get
            Set(value As String)
                Radius = Simulation.ParseDistance(value, 0) / 2.0
            End Set
        End Property

        <XmlIgnore>
        Public Property Radius As Double
            Get
                Return m_Data.Radius
            End Get
            Set(value As Double)
                ' Unlike Mass, this setter flags a resize even when the value is unchanged.
                m_Data.Radius = value
                m_NeedsResize = True
            End Set
        End Property

        <XmlElement("density")>
        Public Property Density As Double
            Get
                Return m_Data.Density
            End Get
            Set(value As Double)
                m_Data.Density = value
            End Set
        End Property

        <XmlElement("pos")>
        Public Property PositionText As String
            Get
                Return XmlFormat.VectorToString(Position)
            End Get
            Set(value As String)
                Position = XmlFormat.StringToVector(value)
            End Set
        End Property

        <XmlElement("vel")>
        Public Property VelocityText As String
            Get
                Return XmlFormat.VectorToString(Velocity)
            End Get
            Set(value As String)
                Velocity = XmlFormat.StringToVector(value)
            End Set
        End Property

        <XmlIgnore>
        Public Property Position As Geometry.Vector3D
            Get
                CheckPosition()
                Return RawPosition
            End Get
            Set(value As Geometry.Vector3D)
                CheckPosition()
                RawPosition = value
            End Set
        End Property

        Public Function CheckPosition() As Boolean
            Dim result As Boolean
            If Double.IsInfinity(m_Position.X) Then
                Dim infinite As Integer = 1
            ElseIf Double.IsNegativeInfinity(m_Position.X) Then
                Dim negativeInfinite As Integer = 1
            ElseIf Double.IsPositiveInfinity(m_Position.X) Then
                Dim positiveInfinite As Integer = 1
            ElseIf Double.IsNaN(m_Position.X) Then
                Dim notANumber As Integer = 1
            End If
            Return result
        End Function

        <XmlIgnore>
        Public Property Velocity As Geometry.Vector3D
            Get
                ' The stored velocity is absolute. It is not relative to the body's reference
                ' frame.
                Return m_Data.Velocity
            End Get
            Set(value As Geometry.Vector3D)
                m_Data.Velocity = value
                ' A negative physics index means no physics body exists, so only m_Data is
                ' updated. Otherwise the physics state is synced first, then the engine receives
                ' the velocity relative to the body's frame. For example, a velocity of (10,0,0)
                ' in a frame moving at (4,0,0) is passed as (6,0,0) before conversion to physics
                ' units.
                If m_Data.PhysicsIndex >= 0 Then
                    SyncPhysics()
                    Simulation.Physics.SetBodyLinearVelocity(m_Data.PhysicsIndex, Simulation.Converter.ToPhysicsVector(m_Data.Velocity - Simulation.Frames(m_Data.FrameIndex).Velocity))
                End If
            End Set
        End Property

        <XmlElement("color")>
        Public Property ColorText As String
            Get
                ' Saves whatever colour GetDisplayColor returns, and loading always switches the
                ' body to that colour as a custom colour. A saved and reloaded body therefore
                ' keeps its displayed colour fixed.
                Return XmlFormat.ColorToString(GetDisplayColor())
            End Get
            Set(value As String)
                Appearance.UseCustomColor = True
                Appearance.CustomColor = XmlFormat.StringToColor(value)
            End Set
        End Property

        <XmlElement("coloralt")>
        Public Property ColorAltText As String
            Get
                ' Round-trips ColorVivid directly, with no custom-colour flag involved.
                Return XmlFormat.ColorToString(ColorVivid)
            End Get
            Set(value As String)
                ColorVivid = XmlFormat.StringToColor(value)
            End Set
        End Property
    End Class
End Namespace
