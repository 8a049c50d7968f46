Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' The main window's full-screen switch, a file dropped on the window, the log file;
' on the globals the start makes (Splash.Start: the log, the clock, the global state, Form_Main).
<Collection("Program globals")>
Public Class MainWindowAndLogTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Saved As Object() = {G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF, G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH, G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD, G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK, G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH}
    Private ReadOnly Window As OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        StartGlobals()
        G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD = New KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
        Window = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Window
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Saved(0) : G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = Saved(1) : G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = Saved(2)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = Saved(3) : G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD = Saved(4) : G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = Saved(5)
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = Saved(6)
        IO.Directory.Delete(Folder, True)
    End Sub

    ' The full-screen command (the browser panel page's windowed-mode button calls it) takes the shown main
    ' window to a frameless window over its whole screen; the second time it gets its frame and place back.
    <Fact> Public Sub FullScreenSwitchFillsTheScreenAndComesBack()
        Dim switch = Sub() GetType(G).Assembly.GetType("NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC").GetMethod("IOKILOLIJAFMDGLPAPMNLIGMEFAKBCOPHFIG").Invoke(Nothing, Nothing)
        Window.Show()
        Dim framed = Window.Bounds, style = Window.FormBorderStyle
        switch()
        Assert.True(G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD())
        Assert.Equal(FormBorderStyle.None, Window.FormBorderStyle)
        Assert.Equal(Screen.FromControl(Window).Bounds, Window.Bounds)
        switch()
        Assert.False(G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD())
        Assert.Equal(style, Window.FormBorderStyle)
        Assert.Equal(framed, Window.Bounds)
    End Sub

    ' One saved simulation dragged over the window away from the browser panel is accepted (copy effect);
    ' dropped, it opens in place: it becomes the current file and the next frame's load request.
    <Fact> Public Sub DroppedSimulationFileOpensOnTheNextFrame()
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance = New FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        Dim path = IO.Path.Combine(Folder, "dropped.ubox")
        ZipHelpers.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {path}), 0, Window.Left + 3000, Window.Top + 3000, DragDropEffects.All, DragDropEffects.None)
        For Each handler In {"OnDragOver", "OnDragDrop"}
            GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Window, {e})
        Next
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Assert.Equal(path, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF)
        Assert.True(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ)
    End Sub

    ' The log file: lines logged before the start opens it wait and come first; the start writes its
    ' summary; a line repeated is written once and, when another line follows, counted in one summary line.
    <Fact> Public Sub LogFileKeepsEarlyLinesAndCountsRepeats()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Folder)
        Dim log = G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC
        log.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("early", True)
        log.BCBIHIHODAGIOAJHLNCGJKIMHAFMIHHBMAIM()
        For Each line In {"again", "again", "again", "last"}
            log.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(line)
        Next
        log.BHFNIEPGIGOLEBCNLCIJABLOKLALNKMMLJNA()
        Dim file = log.HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL()
        Assert.StartsWith(Folder, file)
        Dim lines = IO.File.ReadAllLines(file)
        Assert.EndsWith("early", lines(0))
        Assert.True(lines.Length > 3)
        Assert.EndsWith("again", lines(lines.Length - 3))
        Assert.EndsWith(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16386) & 2 & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16432) & "again", lines(lines.Length - 2))
        Assert.EndsWith("last", lines(lines.Length - 1))
    End Sub

    ' The console's error command: the error's text, its exception's message and stack go into the log
    ' as one line, and the program's error flag is raised.
    <Fact> Public Sub LoggedErrorWritesItsMessageAndRaisesTheFlag()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Folder)
        Dim log = G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC
        log.BCBIHIHODAGIOAJHLNCGJKIMHAFMIHHBMAIM()
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.ODLEGOMEIGNBDIIFMEEEHJMPOIANPMFNKBDI = False
        Try
            Throw New InvalidOperationException("broken")
        Catch ex As Exception
            log.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("while testing", ex)
        End Try
        log.BHFNIEPGIGOLEBCNLCIJABLOKLALNKMMLJNA()
        Dim text = IO.File.ReadAllText(log.HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL())
        Assert.Contains("while testing" & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16366) & "broken" & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(16376), text)
        Assert.Contains(NameOf(LoggedErrorWritesItsMessageAndRaisesTheFlag), text)
        Assert.True(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.ODLEGOMEIGNBDIIFMEEEHJMPOIANPMFNKBDI)
    End Sub

    ' The body panels' number boxes: a value the panel's refresh shows in a box's format reads back as the same
    ' value, as the panels read a box the user has left.
    <Theory>
    <InlineData(PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Density, 5.5)>
    <InlineData(PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Angle, 45)>
    <InlineData(PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Percent, 50)>
    Public Sub NumberBoxReadsBackTheValueItShows(format As PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO, value As Double)
        Dim box As New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL With {.CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC = format}
        box.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM = value
        Assert.NotEqual("", box.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK())
        Assert.Equal(value, box.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM, 9)
    End Sub
End Class
