' Exposes the running simulation's state as an XML "settings" element, so serializing an instance
' captures the current world, clock, renderer and camera options, and deserializing one applies
' them. It holds no fields of its own: every property getter reads live values from the shared
' Simulation object, and every setter writes straight back to it. Most values travel as strings.
' Text setters trim and lowercase their input before comparing it against table strings or passing
' it on. XmlSerializer assigns properties as it reads elements, so later elements act on a
' simulation already changed by earlier ones.
Namespace UniverseSandbox
<System.Xml.Serialization.XmlType("settings")> Public Class SimulationSettings

    ''' <summary>
    ''' Runs the loader initialization for every instance, including the one XmlSerializer creates
    ''' through this parameterless constructor before it assigns any property.
    ''' </summary>
    Public Sub New()
        RuntimeGuard.Loader.Initialize()
    End Sub

    ''' <summary>
    ''' The getter reports the running application's version, and a version read from XML is
    ''' accepted but not stored.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute("version")> Public Property Version() As String
        Get
            Return AppInfo.GetVersion()
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    <System.Xml.Serialization.XmlElement("gravity")> Public Property Gravity() As String
        Get
            ' Stored as a ratio to a fixed constant: a GravityFactor equal to the constant
            ' serializes as "1", and reading "2" sets twice the constant.
            Return (Simulation.World.GravityFactor / 3.98594343996E+14).ToString
        End Get
        Set(ByVal value As String)
            Simulation.World.GravityFactor = CDbl(value) * 3.98594343996E+14
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("timestep")> Public Property Timestep() As String
        Get
            ' In automatic mode only a table string is written; otherwise the numeric step is
            ' written followed by a table suffix.
            If Simulation.Options.AutoTimestep Then
                Return Protection.StringTable.Get(130432)
            Else
                Return CStr(Simulation.Simulator.Clock.GetTimestep()) + Protection.StringTable.Get(130444)
            End If
        End Get
        Set(ByVal value As String)
            value = value.Trim.ToLower
            ' Both branches clear FixedTimestep, and any text other than the table string goes
            ' through ParseTimestep before the step is set.
            If value = Protection.StringTable.Get(130464) Then
                Simulation.Options.AutoTimestep = True
                Simulation.Options.FixedTimestep = False
            Else
                Simulation.Simulator.Clock.SetTimestep(Simulation.ParseTimestep(value))
                Simulation.Options.AutoTimestep = False
                Simulation.Options.FixedTimestep = False
            End If
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("collisionmode")> Public Property CollisionMode() As String
        Get
            If Simulation.Simulator.CollisionsEnabled Then
                Return Protection.StringTable.Get(130476)
            Else
                Return Protection.StringTable.Get(130492)
            End If
        End Get
        Set(ByVal value As String)
            value = value.Trim.ToLower

            ' Only an exact match enables collisions; any other text, including an empty string,
            ' disables them.
            If value = Protection.StringTable.Get(130510) Then
                Simulation.Simulator.CollisionsEnabled = True
            Else
                Simulation.Simulator.CollisionsEnabled = False
            End If
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("center")> Public Property Center() As String
        Get
            ' When the center ID names no body in the world, the getter returns Nothing and
            ' XmlSerializer then leaves the center element out.
            If Simulation.World.HasBody(Simulation.Options.CenterBodyID) Then
                Return Simulation.Bodies(Simulation.Options.CenterBodyID).Name
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As String)
            Dim body As Body = Simulation.Simulator.BodyList.FindByName(value)

            ' An unknown name is logged with the name appended, and the current center ID is kept.
            If body IsNot Nothing Then
                Simulation.Options.CenterBodyID = body.ID
            Else
                Simulation.MessageLog.Print(Protection.StringTable.Get(130526) & value, Nothing)
            End If
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("labels")> Public Property Labels() As Boolean
        Get
            Return Simulation.Renderer.Labels.GetVisible()
        End Get
        Set(ByVal value As Boolean)
            Simulation.Renderer.Labels.SetVisible(value)
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("paused")> Public Property Paused() As Boolean
        Get
            ' Reads IsPaused while the setter only sets PauseRequested, so a read right after a
            ' write can still show the old state.
            Return Simulation.Options.IsPaused
        End Get
        Set(ByVal value As Boolean)
            Simulation.Options.PauseRequested = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("timeelapsed")> Public Property TimeElapsed() As String
        Get
            ' The written text carries a table suffix after the number, and the setter passes
            ' whatever text it gets, suffix included, unchanged to SetElapsed.
            Return Simulation.Simulator.Clock.GetElapsed() & Protection.StringTable.Get(130582)
        End Get
        Set(ByVal value As String)
            Simulation.Simulator.Clock.SetElapsed(value)
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("date")> Public Property SimulationDate() As String
        Get
            Return Simulation.Simulator.Clock.GetDate()
        End Get
        Set(ByVal value As String)
            value = value.Trim.ToLower
            Simulation.Simulator.Clock.SetDate(value)
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("camera")> Public Property Camera() As CameraSettings
        Get
            Return Simulation.CameraState
        End Get
        Set(ByVal value As CameraSettings)
            ' The incoming object must not be Nothing; a zero or negative zoom is reset before the
            ' object becomes the shared camera state.
            If value.GetZoom() <= 0 Then
                value.ResetZoom()
            End If

            Simulation.CameraState = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("background")> Public Property Background() As String
        Get
            Return Simulation.Options.Background
        End Get
        Set(ByVal value As String)
            ' While the feature is locked, the setter leaves the stored background as it is.
            If Protection.StringTable.IsFeatureLocked(2176) Then
                Return
            End If

            value = value.Trim.ToLower

            ' Each accepted input, some with two aliases, maps to one stored value, so reading
            ' back yields that form rather than the text given. Unmatched input changes nothing,
            ' and one case also turns off the custom skybox image.
            Select Case value
                Case Protection.StringTable.Get(130602)
                    Simulation.Options.Background = Protection.StringTable.Get(130616)
                Case Protection.StringTable.Get(130630), Protection.StringTable.Get(130650)
                    Simulation.Options.Background = Protection.StringTable.Get(130672)
                Case Protection.StringTable.Get(130692), Protection.StringTable.Get(130704)
                    Simulation.Skybox.SetCustomImage(False)
                    Simulation.Options.Background = Protection.StringTable.Get(130718)
                Case Protection.StringTable.Get(130732)
                    Simulation.Options.Background = Protection.StringTable.Get(130754)
                Case Protection.StringTable.Get(130776)
                    Simulation.Options.Background = Protection.StringTable.Get(130790)
            End Select
        End Set
    End Property


    <System.Xml.Serialization.XmlElement("trailminsegs")> Public Property TrailMinSegments() As String
        Get
            Return CStr(Simulation.Simulator.Trails.MinSegments)
        End Get
        Set(ByVal value As String)
            ' CInt rounds fractions to the nearest even integer, so "2.5" stores 2, and
            ' non-numeric text throws.
            Simulation.Simulator.Trails.MinSegments = CInt(value)
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("trailcursegs")> Public Property TrailCurrentSegments() As String
        Get
            Return CStr(Simulation.Simulator.Trails.CurrentSegments)
        End Get
        Set(ByVal value As String)
            ' Uses the same conversion as the minimum, so "3.5" stores 4.
            Simulation.Simulator.Trails.CurrentSegments = CInt(value)
        End Set
    End Property

End Class

End Namespace
