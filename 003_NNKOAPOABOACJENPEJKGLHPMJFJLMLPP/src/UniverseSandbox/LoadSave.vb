' Saves and loads game state. Player, graphics, stats and scene objects are each turned into an
' XML memory stream with XmlSerializer, and LoadFile reads them back. For .aim archives, LoadFile
' opens the body entries through SaveReader and then pulls the stats, player and graphics entries
' by name. For other paths, it reads the whole file into memory and treats a file ending in .aie
' as a serialized scene. Separately, CreateDocument builds an XML document listing each visible
' body and five key strings taken from global settings, the clock and the build.
Namespace UniverseSandbox
Public Class LoadSave
    Public Sub New()

    End Sub
    Public Shared Function SavePlayer() As IO.MemoryStream
        ' The empty prefix and namespace pair stops XmlSerializer from adding its default xsi and
        ' xsd declarations to the root element. The same setup is repeated in each Save function.
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(PlayerData))
        Dim output As New IO.MemoryStream
        Dim namespaces As New Xml.Serialization.XmlSerializerNamespaces
        namespaces.Add("", "")
        ' Timers are keyed by name, so Elapsed below reads the span between this Start and the
        ' matching Stop.
        Globals.Timers.Start("SavePlayer")
        serializer.Serialize(output, Globals.Simulation.Player, namespaces)
        Globals.Timers.Stop("SavePlayer")
        ' The stream is closed before it is returned. A closed MemoryStream still gives its bytes
        ' through ToArray, but reading, seeking or writing it throws.
        output.Close()
        Globals.Log.Write("Saved player: player.aim <xml-prettify=true>" + CStr(Globals.Timers.Elapsed("SavePlayer")), True)
        Return output
    End Function

    Public Shared Function SaveGraphics() As IO.MemoryStream
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(GraphicsData))
        Dim output As New IO.MemoryStream
        Dim namespaces As New Xml.Serialization.XmlSerializerNamespaces
        namespaces.Add("", "")
        Globals.Timers.Start("SaveGraphics")
        serializer.Serialize(output, Globals.Simulation.Graphics, namespaces)
        Globals.Timers.Stop("SaveGraphics")
        output.Close()
        Return output
    End Function

    Public Shared Function SaveStats() As IO.MemoryStream
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(StatsData))
        Dim output As New IO.MemoryStream
        Dim namespaces As New Xml.Serialization.XmlSerializerNamespaces
        namespaces.Add("", "")
        Globals.Timers.Start("SaveStats")
        serializer.Serialize(output, Globals.Simulation.Stats, namespaces)
        Globals.Timers.Stop("SaveStats")
        output.Close()
        Globals.Log.Write("Saved shell stats: stats.aim <xml-prettify=true>" + CStr(Globals.Timers.Elapsed("SaveStats")), True)
        Return output
    End Function

    Public Shared Function SaveScene() As IO.MemoryStream
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(SceneData))
        Dim output As New IO.MemoryStream
        Dim namespaces As New Xml.Serialization.XmlSerializerNamespaces
        namespaces.Add("", "")
        Globals.Timers.Start("SaveScene")
        serializer.Serialize(output, Globals.Simulation.Scene, namespaces)
        Globals.Timers.Stop("SaveScene")
        output.Close()
        Return output
    End Function


    ''' <summary>
    ''' Clears the scene before anything else, so a modset that fails to load leaves an empty scene
    ''' rather than the previous one.
    ''' </summary>
    Public Shared Sub LoadModset(Optional ByVal path As String = "")
        Globals.Log.BeginLoading()
        Globals.Simulation.Scene.Clear()

        path = PathHelper.Resolve(path, True)
        Try
            Archive.LoadModset(path, "")
            ' Reached only when Archive.LoadModset returns without throwing, so the saved path
            ' always names a modset that loaded.
            Globals.Settings.ModsetPath = path
        Catch e As Exception
            Globals.Log.Write("Error loading modset: " + path, True)
            Globals.Messages.ShowError("Error loading game info file: ", e)
        End Try

        ' The catch swallows the exception, so EndLoading runs after both success and failure and
        ' always pairs with BeginLoading.
        Globals.Log.EndLoading()
    End Sub

    Private Shared Function CreateDocument() As Xml.XmlDocument

        Dim document As New Xml.XmlDocument
        Dim root As Xml.XmlElement = document.CreateElement("OBNIQIVSNOJQDGAXCMBNAQENXFEWQVAMA")

        Dim index As Integer
        ' Bodies are indexed from 1 through BodyCount inclusive. Slots that do not exist or are
        ' hidden add no element.
        For index = 1 To Globals.BodyCount()
            If Globals.Bodies(index).Exists Then
                If Not Globals.Bodies(index).IsHidden Then

                    root.AppendChild(CreateBodyElement(document, index))
                End If
            End If
        Next
        ' The keys element is appended after every body element, so it is always the last child of
        ' the root.
        root.AppendChild(CreateKeysElement(document))
        document.AppendChild(root)

        Return document
    End Function

    Private Shared Function CreateBodyElement(ByRef document As Xml.XmlDocument, ByVal index As Integer) As Xml.XmlElement

        Dim element As Xml.XmlElement = document.CreateElement("NDJQUTRVMG")
        element.AppendChild(XmlHelper.NewElement(document, "Name", Globals.Bodies(index).Name))
        element.AppendChild(XmlHelper.NewElement(document, "File", Globals.Bodies(index).FileName))
        element.AppendChild(XmlHelper.NewElement(document, "Group", Globals.Bodies(index).Group))

        ' Model is written only when it holds text.
        If Globals.Bodies(index).Model IsNot Nothing And Globals.Bodies(index).Model <> "" Then
            element.AppendChild(XmlHelper.NewElement(document, "Model", Globals.Bodies(index).Model))
        End If

        Dim templateIndex As Integer = Globals.Catalog.IndexOf(Globals.Bodies(index).Group)
        Dim writeTexture As Boolean = True, writeColor As Boolean = True
        ' -99 is the value this code treats as "no template found". When a template exists,
        ' texture and color are written only if the body's values differ from it, so unchanged
        ' bodies produce shorter elements.
        If templateIndex <> -99 Then
            If Globals.Templates(templateIndex).Texture = Globals.Bodies(index).Texture Then writeTexture = False
            If ColorHelper.AreEqual(Globals.Templates(templateIndex).ColorReal, Globals.Bodies(index).BaseColor) Then writeColor = False
        End If
        If writeTexture And Globals.Bodies(index).Texture <> "" Then
            element.AppendChild(XmlHelper.NewElement(document, "Texture", Globals.Bodies(index).Texture))
        End If
        If writeColor Then element.AppendChild(XmlHelper.NewElement(document, "Color", ColorHelper.ToText(Globals.Bodies(index).ColorReal)))
        element.AppendChild(XmlHelper.NewElement(document, "Mass", CStr(Units.ConvertMass(Globals.Bodies(index).Mass))))
        element.AppendChild(XmlHelper.NewElement(document, "Density", CStr(Globals.Bodies(index).Density)))
        ' Radius is divided by 1000 and doubled. For example, a radius of 6,371,000 gives 12742.
        element.AppendChild(XmlHelper.NewElement(document, "Radius", CStr(Globals.Bodies(index).Radius / 1000 * 2)))

        ' Only stars carry temperature and luminosity elements.
        If Globals.Bodies(index).Type = BodyInfo.BodyKind.Star Then
            element.AppendChild(XmlHelper.NewElement(document, "Temp", CStr(Globals.Bodies(index).Temperature)))
            element.AppendChild(XmlHelper.NewElement(document, "Lum", CStr(Globals.Bodies(index).Luminosity)))
        End If
        ' Position and velocity components are each divided by 1000. For example, a position X of
        ' 150,000,000 is written as 150000.
        element.AppendChild(XmlHelper.NewElement(document, "TempX", CStr(Globals.Bodies(index).Position.X / 1000)))
        element.AppendChild(XmlHelper.NewElement(document, "TempY", CStr(Globals.Bodies(index).Position.Y / 1000)))
        element.AppendChild(XmlHelper.NewElement(document, "TempZ", CStr(Globals.Bodies(index).Position.Z / 1000)))
        element.AppendChild(XmlHelper.NewElement(document, "VelX", CStr(Globals.Bodies(index).Velocity.X / 1000)))
        element.AppendChild(XmlHelper.NewElement(document, "VelY", CStr(Globals.Bodies(index).Velocity.Y / 1000)))
        element.AppendChild(XmlHelper.NewElement(document, "VelZ", CStr(Globals.Bodies(index).Velocity.Z / 1000)))


        Return element

    End Function

    Private Shared Function CreateKeysElement(ByRef document As Xml.XmlDocument) As Xml.XmlElement

        Dim element As Xml.XmlElement = document.CreateElement("FAFOIFBGKDMFDVAXEXCMPROX")

        Dim index As Integer
        ' Writes five Key elements in order, one for each index that GetKey handles.
        For index = 1 To 5
            element.AppendChild(XmlHelper.NewElement(document, "Key", GetKey(index)))
        Next
        Return element

    End Function

    Private Shared Function GetKey(ByVal index As Integer) As String

        If index = 1 Then
            ' Key 1 is the catalog's gravitational parameter divided by a fixed constant, so it is
            ' 1 when the two are equal.
            Return "btm" & CStr(Globals.Catalog.GravitationalParameter / 3.98594343996E+14)
        ElseIf index = 2 Then
            If Not Globals.Settings.IsDemo Then
                ' In demo mode the elapsed clock value is left out and only the bare prefix is
                ' returned.
                Return "btgs" & Globals.FormatValue(Globals.Simulation.Clock.GetElapsed(), 0.0)
            Else
                Return "btns"
            End If
        ElseIf index = 3 Then
            If Globals.Simulation.IsRegistered Then
                Return "0000p0"
            Else
                Return "0001p0"
            End If
        ElseIf index = 4 Then
            Return "btv" & Globals.Simulation.Clock.GetStamp()
        ElseIf index = 5 Then
            ' The hyphen and suffix are added only when the build suffix is not empty.
            Return "bte" & Globals.Build.GetVersion() & If(Globals.Build.GetSuffix() <> "", "-" & Globals.Build.GetSuffix(), "")
        End If


        ' Any index other than 1 to 5 yields an empty string.
        Return ""

    End Function
    ''' <summary>
    ''' Joins keys 1 to 3, each followed by "p", then appends key 4 with no separator. This gives
    ''' the form key1 p key2 p key3 p key4.
    ''' </summary>
    Private Function JoinKeys() As String
        Dim count As Integer = 4
        Dim result As String = ""
        Dim index As Integer
        For index = 1 To count - 1
            result += GetKey(index) + "p"
        Next
        result += GetKey(count)

        Return result

    End Function

    Public Shared Sub LoadFile(ByVal path As String)
        ' A missing file shows an error and returns before any scene changes are made.
        If IO.File.Exists(path) = False Then

            Globals.Messages.ShowError("Save file " & path, Nothing)
            Exit Sub
        End If

        Dim index As Integer
        Dim reader As New SaveReader
        Dim entryCount, entryIndex As Integer
        Dim data As IO.MemoryStream
        entryCount = 0
        entryIndex = 0

        Dim opened As Boolean
        Dim bodyIndex As Integer

        'Why I was using FileStreams here is a mystery to me.

        If path.ToLower.EndsWith(".aim") Then

            Do
                data = Archive.ReadEntry(path, "GJGAANGCLLBHIDHCPBPGNFIDMPGNIOBOMEGN", entryIndex, entryCount)

                opened = reader.Open(data)
                If opened = False Then
                    Exit Do
                End If
                ' Keeps opening entries until the reader rejects one or the last index is reached.
                ' If entryCount holds 3, entries 0, 1 and 2 are opened and the loop exits when
                ' entryIndex is 2. When the loop ends, data is the last stream read.
                If entryIndex + 2 > entryCount Then
                    Exit Do
                End If
                entryIndex += 1

            Loop
        Else
            Dim fileStream As IO.FileStream
            Try
                fileStream = New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Catch ex As Exception
                Globals.Messages.ShowError("Failed to load game data. Please try again later. (Failed to access file)", ex)
                Return
            End Try

            data = New IO.MemoryStream
            ' SetLength grows the internal buffer, so GetBuffer has room for the whole file. Read
            ' then fills it directly without a second copy.
            data.SetLength(fileStream.Length)
            fileStream.Read(data.GetBuffer, 0, CInt(fileStream.Length))
            fileStream.Close()
            opened = reader.Open(data)
        End If


        If opened = True Then
            Dim bodyTotal As Integer


            ' The header is read first, and then an integer giving the number of bodies that
            ' follow.
            reader.ReadHeader(data)
            bodyTotal = reader.ReadInteger()


            Globals.Messages.ShowStatus("Save file is from " & bodyTotal & ". Opening with compatiblity...", False)
            reader.BeginBodies()
            For index = 1 To bodyTotal
                ' Each body gets a fresh scene slot, is filled by the reader, and is then
                ' initialized in that order.
                bodyIndex = Globals.Simulation.Scene.AddBody()
                reader.ReadBody(bodyIndex)
                Globals.Bodies(bodyIndex).Initialize(Nothing)
            Next index

            reader.EndBodies()

        ElseIf path.ToLower.EndsWith(".aie") Then
            LoadScene(data)
        End If


        ' These entries are attempted for every .aim path, whether or not the body entries opened.
        ' Each one fails on its own without stopping the others.
        If path.ToLower.EndsWith(".aim") Then
            LoadStats(path)
            LoadPlayer(path)
            LoadGraphics(path)
        End If

    End Sub


    Private Shared Sub LoadPlayer(ByVal path As String)
        Try
            Dim entry As IO.Stream = Archive.OpenEntry(path, "player.aim")
            If entry IsNot Nothing Then
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(PlayerData))
                ' The global is replaced only after Deserialize succeeds. On an error the old
                ' player data stays in place and the error is shown.
                Globals.Simulation.Player = CType(serializer.Deserialize(entry), PlayerData)

            End If
        Catch ex As Exception
            Globals.Messages.ShowError("Error loading ", ex)
        End Try
    End Sub

    Private Shared Sub LoadStats(ByVal path As String)
        Try
            Dim entry As IO.Stream = Archive.OpenEntry(path, "stats.aim")
            If entry IsNot Nothing Then
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(StatsData))
                Globals.Simulation.Stats = CType(serializer.Deserialize(entry), StatsData)
            End If
        Catch ex As Exception
            Globals.Messages.ShowError("Error loading ", ex)
        End Try
    End Sub

    Private Shared Sub LoadScene(ByVal data As IO.MemoryStream)
        Try

            If data IsNot Nothing Then
                ' The stream is rewound because reader.Open may already have moved its position.
                data.Position = 0
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(SceneData))
                Globals.Simulation.Scene = CType(serializer.Deserialize(data), SceneData)
            End If
        Catch ex As Exception
            Globals.Messages.ShowError("Error loading data (in memorystream)", ex)
        End Try
    End Sub

    Private Shared Sub LoadGraphics(ByVal path As String)
        Try
            ' A null entry is skipped silently. Only exceptions reach the error message, and the
            ' current graphics data is kept in that case.
            Dim entry As IO.Stream = Archive.OpenEntry(path, "graphics.aim")
            If entry IsNot Nothing Then
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(GraphicsData))
                Globals.Simulation.Graphics = CType(serializer.Deserialize(entry), GraphicsData)

            End If
        Catch ex As Exception
            Globals.Messages.ShowError("Error loading ", ex)
        End Try
    End Sub

End Class
End Namespace
