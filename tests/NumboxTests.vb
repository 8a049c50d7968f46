Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN

' The time bar's shown time for a world opened from a save, on the interface and world the start builds.
<Collection("Program globals")>
Public Class NumboxTests
    Implements IDisposable

    Public Sub New()
        ViewJobs7Tests.StartInterface()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' A world run to 2510 s and saved, the clock then taken back by the time bar's reset (as a fresh start has it), and
    ' the save opened again: the bar shows the world's 2510 s, not the time since the opening.
    <Fact> Public Sub OpenedWorldShowsItsSavedTimeOnTheTimeBar()
        Dim bar = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.TimeBar
        Dim clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        AddBody(1, 1, New V(0, 0, 0))
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(1255)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO() : G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        Assert.True(SaveAndLoad(Sub() ViewJobs7Tests.Click(bar.ResetTime)))
        ViewJobs7Tests.Frame(1, 1)
        Dim shown = CType(GetType(JLHEMOFEKLCGOKFCKBKOJFLBJIEHDKKOHKPF).GetProperty("labDate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(bar), Squid.Label)
        Assert.Equal(2510.0, clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
        Assert.Equal("2510", shown.Text)
    End Sub
End Class
