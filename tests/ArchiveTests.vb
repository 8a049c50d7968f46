Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
Imports Z = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ZipHelpers

' The simulation saved as a .ubox archive, checked, read back and extracted, in a
' temp folder.
<Collection("Program globals")>
Public Class ArchiveTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
    End Sub

    ' An empty world saves only the main entry; it opens, passes the check and keeps the time step.
    <Fact> Public Sub SavedSimulationOpensWithItsTimeStep()
        NewWorld(0.25)
        Dim path = IO.Path.Combine(Folder, "a.ubox")
        Z.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        Assert.True(Z.BLIBJOPFEPBNGDIKKMNMIIKOFFBPKPAJJAPO(path))
        Dim main = Z.JJKKGJDJFPGJMEJBLFAEGJLCHICABBKNLFFE(path, T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23994).ToLower())
        Dim text = New IO.StreamReader(main).ReadToEnd()
        Assert.Equal(0.25, Xml.XmlConvert.ToDouble(Xml.Linq.XElement.Parse(text).Element("timestep").Value), 12)
        Assert.Null(Z.JJKKGJDJFPGJMEJBLFAEGJLCHICABBKNLFFE(path, T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23924).ToLower()))
        ' The reads leave the file free to be saved over.
        IO.File.Open(path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Close()
    End Sub

    ' A stream saved as an entry gives it only the bytes written, not its spare capacity.
    <Fact> Public Sub SavedStreamKeepsOnlyItsBytes()
        NewWorld()
        Dim path = IO.Path.Combine(Folder, "d.ubox")
        Dim content As New IO.MemoryStream
        content.Write(New Byte() {1, 2, 3}, 0, 3)
        Z.NJNPEPKJLCDAPCDJCKPKLBHAMNJGLNPIBKDB(path, content, "e.bin")
        Using zip = Ionic.Zip.ZipFile.Read(path)
            Assert.Equal(3L, zip("e.bin").UncompressedSize)
        End Using
    End Sub

    ' An entry is taken by its place among those with the prefix; with none at that place, the
    ' other entries are given, read from the start.
    <Fact> Public Sub EntryByIndexFallsBackToTheOthers()
        Dim path = IO.Path.Combine(Folder, "e.zip")
        Using zip As New Ionic.Zip.ZipFile
            zip.AddEntry("pa" & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23098), "first")
            zip.AddEntry("pb" & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23098), "second")
            zip.AddEntry("q" & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23110), "other")
            zip.Save(path)
        End Using
        Dim count As Integer
        Assert.Equal("second", New IO.StreamReader(Z.ADPOAJPBHHNHFMLELMAGDHJIOGNCNGPBMJCK(path, "p", 1, count)).ReadToEnd())
        Assert.Equal(2, count)
        Assert.Equal("other", New IO.StreamReader(Z.ADPOAJPBHHNHFMLELMAGDHJIOGNCNGPBMJCK(path, "p", 5, count)).ReadToEnd())
    End Sub

    ' A file that is no archive fails the check.
    <Fact> Public Sub DamagedArchiveFailsTheCheck()
        Dim path = IO.Path.Combine(Folder, "b.ubox")
        IO.File.WriteAllText(path, "not an archive")
        Assert.False(Z.BLIBJOPFEPBNGDIKKMNMIIKOFFBPKPAJJAPO(path))
    End Sub

    ' Extraction writes the entries into the target folder but skips names that climb out of it.
    <Fact> Public Sub ExtractionStaysInsideTheTarget()
        Dim src = IO.Path.Combine(Folder, "in.txt")
        IO.File.WriteAllText(src, "x")
        Dim path = IO.Path.Combine(Folder, "c.zip")
        Using zip As New Ionic.Zip.ZipFile
            zip.AddFile(src, "")
            zip.AddEntry("../out.txt", New Byte() {1})
            zip.Save(path)
        End Using
        Dim target = IO.Path.Combine(Folder, "t")
        Assert.True(Z.LAIEJPKHJEBMKDPJJCENFIIPLLJPHICBKHHK(path, target))
        Assert.Equal("x", IO.File.ReadAllText(IO.Path.Combine(target, "in.txt")))
        Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "out.txt")))
    End Sub
End Class
