Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' The time bar the interface root makes (play, reset, gravity box), the world's simulated clock, the kinds
' and bodies a save keeps, and the saved-simulation list's open, on the interface and world the start builds.
<Collection("Program globals")>
Public Class TimeAndSaveTests
    Implements IDisposable

    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    Private Shared ReadOnly Property Bar As JLHEMOFEKLCGOKFCKBKOJFLBJIEHDKKOHKPF
        Get
            Return G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.TimeBar
        End Get
    End Property

    ' One program frame: the simulation step while time runs, the single-step request cleared (as the frame loop
    ' BJKEAM….FrameStep does, before the world's work), the world's clock, then the interface.
    Private Shared Sub RunFrame()
        If Not G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.NFGIAEICIHGJHCMPIPHPLDKJDGGADEKLIIJL() Then G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH() : G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JHEBBEPIPEKABFJCKBHHIBBDGNLHLFOPCACN = False
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        ToolBarAndHintsTests.Frame(1, 1)
    End Sub

    ' A planet at circular speed round a star (at the gravity the program starts with), time started
    ' from the time bar's own play button: the distance stays, the angle grows and the shown time advances.
    <Fact> Public Sub PlanetGoesRoundOnceTimeIsStartedFromTheTimeBar()
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        Dim mu = G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * 1000
        AddBody(1000, 1, New V(0, 0, 0))
        AddBody(0.000001, 1, New V(10000000.0, 0, 0), New V(0, 0, Math.Sqrt(mu / 10000000.0)))
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(0.5)
        RunFrame()
        Dim shown = CType(GetType(JLHEMOFEKLCGOKFCKBKOJFLBJIEHDKKOHKPF).GetProperty("labDate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Bar), Squid.Label)
        Dim before = shown.Text
        ToolBarAndHintsTests.Click(Bar.PlayPause)
        Assert.False(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG)
        For i = 1 To 200 : RunFrame() : Next
        Dim p = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2).Position - G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Position
        Assert.Equal(1.0, p.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() / 10000000.0, 2)
        Assert.InRange(Math.Atan2(p.Z, p.X), 0.1, Math.PI)
        Assert.NotEqual(before, shown.Text)
        Assert.Equal(100.0, G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN(), 3)
    End Sub

    ' The gravity box shows 1 at the start, and that value committed back leaves the pull as it was.
    <Fact> Public Sub GravityBoxShowsTheStartingPull()
        RunFrame()
        Dim s = G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE, start = s.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG
        Dim box = CType(Bar.txtGravity.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        Assert.Equal(1.0, G.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(box.Text))
        box.Focus()
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Pressed = True}})
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.Update()
        Squid.GUI.SetKeyboard({})
        Assert.Equal(1.0, s.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG / start, 9)
    End Sub

    ' A world opened and saved again keeps every body and its kind, a body of no kind included.
    <Fact> Public Sub SavedWorldKeepsEveryBodyAndItsKind()
        AddBody(1, 1, New V(0, 0, 0))
        AddBody(1, 1, New V(5, 0, 0)).Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.DUMMY
        Assert.True(SaveAndLoad())
        Assert.Equal(2, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.Equal(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.NONE, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Type)
        Assert.Equal(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.DUMMY, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(2).Type)
    End Sub

    ' Choosing an entry of the saved-simulation list makes it the current file and asks for its load.
    <Fact> Public Sub SavedListEntryIsAskedToLoad()
        Dim page = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.GAMJGPGCDFKFAPKNAPLIPOCCOEAKDFBDNNKO
        Dim entry As New BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
        entry.IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ("/saves/a.ubox")
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ = False
        GetType(KPDANFMNLCJOMNGDOOPMEBNFENDMEIJNIHJF).GetMethod("PiPanCallBack", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(page, {entry})
        Assert.Equal("/saves/a.ubox", G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF)
        Assert.True(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ)
    End Sub

    ' The world's clock counts the time step on each running frame from its start, and the time bar's reset
    ' button takes it back to no time gone.
    <Fact> Public Sub TimeBarResetTakesTheClockBack()
        Dim clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(60)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
        RunFrame() : RunFrame()
        Assert.Equal(120.0, clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        ToolBarAndHintsTests.Click(Bar.ResetTime)
        Assert.Equal(0.0, clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
    End Sub

    ' A world run to 2510 s and saved, the clock then taken back by the time bar's reset (as a fresh start has it), and
    ' the save opened again: the bar shows the date 2510 s on from the clock's start, not the time since the opening.
    <Fact> Public Sub OpenedWorldShowsItsSavedTimeOnTheTimeBar()
        Dim clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        AddBody(1, 1, New V(0, 0, 0))
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(1255)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO() : G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        Assert.True(SaveAndLoad(Sub() ToolBarAndHintsTests.Click(Bar.ResetTime)))
        ToolBarAndHintsTests.Frame(1, 1)
        Dim shown = CType(GetType(JLHEMOFEKLCGOKFCKBKOJFLBJIEHDKKOHKPF).GetProperty("labDate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Bar), Squid.Label)
        Assert.Equal(2510.0, clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
        Dim atSavedTime As New SimulationDate(New Date(2000, 1, 1).ToString())
        atSavedTime.Increment(2510)
        Assert.Equal(atSavedTime.TimeAsString, shown.Text)
    End Sub

    ' The world's clock run on past the year 6000 in steps of just under a year (its date is then taken back 4000 years,
    ' which it keeps aside as years): the year of its date keeps counting on from the start.
    <Fact> Public Sub ClockYearKeepsCountingPastTheYear6000()
        Dim clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.PLOCEDLHGFMLCDOLLHOMECCEMGGNHADJODDP()
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(31000000)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
        For i = 1 To 4100
            G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        Next
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        Dim [date] = CType(GetType(SimulationClock).GetField("time", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(clock), SimulationDate)
        Assert.Equal(6027.0, [date].Date2000())
    End Sub

    ' With time paused, the time bar's step button moves the world's clock on by one time step, once.
    <Fact> Public Sub StepWhilePausedMovesTheClockOneStep()
        Dim clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(60)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        Dim before = clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        ToolBarAndHintsTests.Click(Bar.cmdStep)
        RunFrame() : RunFrame()
        Assert.Equal(before + 60.0, clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
    End Sub
End Class
