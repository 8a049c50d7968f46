Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
Imports Z = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ZipHelpers
Imports GL = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

' File handling not covered by ArchiveTests/FilesTests, in a temp folder.
<Collection("Program globals")>
Public Class FileLoadAndPasswordTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())

    ' The globals these tests replace, put back afterwards for the other tests.
    Private ReadOnly Saved As Object() = {GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH, GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG, GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, GL.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE, GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH, GL.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND}

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        GL.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        ' The log and the global state, as Splash.Start makes them.
        GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
        GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = Saved(0) : GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = Saved(1) : GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = Saved(2)
        GL.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = Saved(3) : GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = Saved(4) : GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = Saved(5)
        GL.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND = Saved(6)
    End Sub

    Private Shared Function AddBody(ByVal name As String, ByVal p As V, ByVal v As V, ByVal mass As Double, ByVal radius As Double) As Integer
        Dim i = GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.NJNJJNCNGEBCBBAGHPKIJIIAPPAEPEGMBKPA(name)
        With GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            .Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
            .Position = p : .Velocity = v : .Mass = mass : .JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = radius
        End With
        Return i
    End Function

    ' A saved simulation is read back by the load step: the bodies that were in the world at the
    ' save come back with their state, the clock with its time and step.
    <Fact> Public Sub SavedSimulationLoadsBack()
        AddBody("Sun", New V(0, 0, 0), New V(0, 0, 0), 333000, 696000)
        Dim e = AddBody("Earth", New V(1.496E+8, 0, 0), New V(0, 0, 29.78), 1, 6371)
        GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(e).JPOJNOAMCHGFDONDKJDLCBPEJJCNJGMMNGFK = New V(0, 0.5, 0)
        Dim clock = GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(60)
        clock.Update(False)
        Dim path = IO.Path.Combine(Folder, "s.ubox")
        Z.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        ' The world changes after the save; the load puts the saved one back.
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(1)
        clock.Update(False)
        AddBody("Moon", New V(5, 5, 5), New V(0, 0, 0), 0.0123, 1737)
        Assert.True(SimulationFile.LoadSimulation(path))
        Assert.Equal(2, GL.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Dim earth = GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2)
        Assert.Equal("Earth", earth.Name)
        Assert.Equal(New V(1.496E+8, 0, 0), earth.Position)
        Assert.Equal(New V(0, 0, 29.78), earth.Velocity)
        Assert.Equal(New Double() {1, 6371}, New Double() {earth.Mass, earth.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK})
        Assert.Equal(New V(0, 0.5, 0), earth.JPOJNOAMCHGFDONDKJDLCBPEJJCNJGMMNGFK)
        Assert.Equal(333000.0, GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Mass)
        Assert.Equal(New Double() {60, 60}, New Double() {clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN(), clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH()})
    End Sub

    ' A file opened from the command line, a drop or the list becomes the current file, the next
    ' frame's load step is asked for and the saved-simulation list shows it.
    <Fact> Public Sub OpenedFileIsMarkedForTheNextFrame()
        Dim path = IO.Path.Combine(Folder, "o.ubox")
        Z.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        Dim listed = GL.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Count
        MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI({path})
        Assert.Equal(path, GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF)
        Assert.True(GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ)
        Dim last = GL.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Last()
        Assert.Equal(listed + 1, GL.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Count)
        Assert.Equal(GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Simulation, last.MGINMDKBICINJHDEGNLEDGGKAFONFNDOBKAO)
    End Sub

    ' A missing file, a file that is no archive and an archive without a readable main entry load
    ' nothing: the world stays as it was.
    <Theory>
    <InlineData("missing")>
    <InlineData("damaged")>
    <InlineData("nomain")>
    <InlineData("badmain")>
    Public Sub UnreadableFileLeavesTheWorld(kind As String)
        Dim path = IO.Path.Combine(Folder, kind & ".ubox")
        If kind = "damaged" Then IO.File.WriteAllText(path, "PK not a zip")
        If kind.EndsWith("main") Then
            Using zip As New Ionic.Zip.ZipFile
                zip.AddEntry(If(kind = "badmain", T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23994), "other.xml"), "<x")
                zip.Save(path)
            End Using
        End If
        AddBody("Kept", New V(1, 1, 1), New V(0, 0, 0), 2, 3)
        Assert.False(SimulationFile.LoadSimulation(path))
        Assert.Equal(1, GL.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.Equal("Kept", GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Name)
    End Sub

    ' Password zips: an entry is read with the password the bundle is written with (two
    ' characters shorter than the one given); a wrong password fails, a missing entry gives "";
    ' the reads leave the file free.
    <Fact> Public Sub PasswordZipEntryNeedsItsPassword()
        Dim path = IO.Path.Combine(Folder, "p.zip")
        Using zip As New Ionic.Zip.ZipFile
            zip.Password = "secret"
            zip.AddEntry("data.txt", "hidden text")
            zip.Save(path)
        End Using
        Assert.Equal("hidden text", FCBNCCFDMHFHMMCPBOOJCEOMEALLEDBJNAJG.PKJPEEDDGHFNCHIGBKAJEJAEFLGECGGBEMLP(path, "DATA.txt", "secret!!"))
        Assert.Equal("", FCBNCCFDMHFHMMCPBOOJCEOMEALLEDBJNAJG.PKJPEEDDGHFNCHIGBKAJEJAEFLGECGGBEMLP(path, "none.txt", "secret!!"))
        Assert.ThrowsAny(Of Exception)(Function() FCBNCCFDMHFHMMCPBOOJCEOMEALLEDBJNAJG.PKJPEEDDGHFNCHIGBKAJEJAEFLGECGGBEMLP(path, "data.txt", "wrong!!!"))
        IO.File.Open(path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Close()
    End Sub

    ' Zipped text: the text holds every byte of the zip, so the archive and its entry (encrypted
    ' with the password) read back.
    <Fact> Public Sub ZippedTextReadsBackAsZip()
        Dim zipped = UniverseSandbox.SecureStorage.ZipToText("data.txt", "secret", "hidden text")
        Using zip = Ionic.Zip.ZipFile.Read(New IO.MemoryStream(Convert.FromBase64String(zipped))), out As New IO.MemoryStream
            Assert.True(zip("data.txt").UsesEncryption)
            zip("data.txt").ExtractWithPassword(out, "secret")
            out.Position = 0
            Assert.Equal("hidden text", New IO.StreamReader(out).ReadToEnd())
        End Using
    End Sub

    ' Encrypted text: what is encrypted with a password decrypts with it; another password does not
    ' give the text back, and text that is no cipher text gives "".
    <Fact> Public Sub EncryptedTextNeedsItsPassword()
        Dim sealed = UniverseSandbox.SecureStorage.Encrypt("orbit 42", "password")
        Assert.NotEqual("orbit 42", sealed)
        Assert.Equal("orbit 42", UniverseSandbox.SecureStorage.Decrypt(sealed, "password"))
        Assert.NotEqual("orbit 42", UniverseSandbox.SecureStorage.Decrypt(sealed, "other pw"))
        Assert.NotEqual(sealed, UniverseSandbox.SecureStorage.Encrypt("orbit 42", "password"))
        Assert.NotEqual("orbit 42", UniverseSandbox.SecureStorage.Decrypt(UniverseSandbox.SecureStorage.Encrypt("orbit 42", "password 1"), "password 2"))
        Assert.Equal("orbit 42", UniverseSandbox.SecureStorage.Decrypt("tWuEtXohvsTnIpRprRS9BA==", "password"))
        Assert.Equal("", UniverseSandbox.SecureStorage.Decrypt("not base64!", "password"))
    End Sub
    ' Dust particles keep their place, motion and both colours through their XML form (the text
    ' forms of vectors and colours are read back with the separators they are written with).
    <Fact> Public Sub DustParticleRoundTripsThroughXml()
        Dim p As New Particle With {.Position = New V(1.5, -2, 3), .Velocity = New V(0, 4, 0), .Size = 2}
        p.Color = New MTV3D65.TV_COLOR(1, 0.5, 0, 1)
        p.ColorB = New MTV3D65.TV_COLOR(0.25, 0.5, 0.75, 0.5)
        Dim back = DataStorage.ObjectSerializer.FromXml(Of Particle)(Text.Encoding.UTF8.GetBytes(DataStorage.ObjectSerializer.ToXml(p)))
        Assert.Equal(New Object() {p.Position, p.Velocity, 2.0F}, New Object() {back.Position, back.Velocity, back.Size})
        Assert.Equal(New Single() {1, 0.5, 0, 1, 0.25, 0.5, 0.75, 0.5}, New Single() {back.Color.r, back.Color.g, back.Color.b, back.Color.a, back.ColorB.r, back.ColorB.g, back.ColorB.b, back.ColorB.a})
    End Sub
End Class
