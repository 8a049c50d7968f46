Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports Z = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ZipHelpers
Imports GL = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The save under a name (the launch checks' autosave runs it) and the saved-simulation
' list, in a temp folder.
<Collection("Program globals")>
Public Class SaveAndSavedListTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Saved As Object() = {GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH, GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, GL.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK, GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH}

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        GL.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        ' The main window the save's busy pop-up shows over.
        If GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF Is Nothing Then GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Folder, True)
        GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = Saved(0) : GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = Saved(1) : GL.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = Saved(2)
        GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = Saved(3)
    End Sub

    ' The save under the name the user gives writes the simulation archive with the program's
    ' extension (added once) and lists it as a snapshot with the saved simulations.
    <Theory>
    <InlineData("mine", "mine.ubox")>
    <InlineData("Mine.UBOX", "Mine.UBOX")>
    Public Sub SaveUnderNameWritesTheArchiveAndListsIt(name As String, file As String)
        SimulationFile.FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(IO.Path.Combine(Folder, name))
        Dim path = IO.Path.Combine(Folder, file)
        Assert.Equal({file}, IO.Directory.GetFiles(Folder).Select(Function(f) IO.Path.GetFileName(f)).ToArray())
        Assert.True(Z.BLIBJOPFEPBNGDIKKMNMIIKOFFBPKPAJJAPO(path))
        Dim last = GL.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Last()
        Assert.Equal(path, last.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC)
        Assert.Equal(GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Snapshot, last.MGINMDKBICINJHDEGNLEDGGKAFONFNDOBKAO)
    End Sub

    ' The saved-simulation page opens on the snapshots; once more is saved its next update lists
    ' the snapshots newest first and leaves out opened files and log lines.
    <Fact> Public Sub SavedListShowsSnapshotsNewestFirst()
        Dim page As New KPDANFMNLCJOMNGDOOPMEBNFENDMEIJNIHJF("saved")
        page.SetupLanguage()
        Dim list = page.Controls.OfType(Of FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF)().Single()
        Dim a = IO.Path.Combine(Folder, "a"), b = IO.Path.Combine(Folder, "b")
        SimulationFile.FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(a)
        MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI({a & ".ubox"})
        SimulationFile.FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(b)
        page.UpdateStatus()
        Dim shown = list.Content.Controls.OfType(Of BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA)().Select(Function(i) i.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK()).ToList()
        Assert.Equal({b & ".ubox", a & ".ubox"}, shown.Where(Function(t) t.StartsWith(Folder)).ToArray())
    End Sub

    ' A body's texture set by an image file's full path still resolves after the save and a load.
    <Fact> Public Sub TextureByFullPathSurvivesSaveAndLoad()
        ToolBarAndHintsTests.StartInterface()
        Dim file = IO.Path.Combine(Folder, "red.png")
        Using bmp As New Drawing.Bitmap(8, 8) : bmp.Save(file, Drawing.Imaging.ImageFormat.Png) : End Using
        AddBody(1, 6371, New VectorMath.DVector3(0, 0, 0)).Texture = file
        Assert.True(SaveAndLoad())
        Dim t = GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Texture
        Assert.True(t <> "" AndAlso GL.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureByName(t) > 0, t)
    End Sub
End Class
