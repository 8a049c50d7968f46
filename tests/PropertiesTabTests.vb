Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN

' Issue 14: the selected body's properties tab as the interface root makes it, handed the selection by the
' root's frame step (the interface as the start shows it, ViewJobs7Tests.StartInterface).
<Collection("Program globals")>
Public Class PropertiesTabTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' The interface with a body selected and one frame stepped; the tab the root holds.
    Private Shared Function Selected(ParamArray bodies As FKBMGKHIPAELKKKOJEKJHHJJMGCMICOPFIEM()) As ObjectPropertiesTab
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(bodies.Select(Function(b) Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, b)).ToArray())
        ViewJobs7Tests.Frame(900, 900)
        Return G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.PropertiesTab
    End Function

    ' Selecting a body shows the tab with its mass in the mass box.
    <Fact> Public Sub SelectingABodyShowsItsValues()
        ViewJobs7Tests.StartInterface()
        Dim body = TestWorld.AddBody(3, 1, New V(0, 0, 0))
        Dim tab = Selected(body)
        ViewJobs7Tests.Frame(900, 900)
        Assert.True(tab.Visible)
        Assert.NotNull(tab.Section1.Parent)
        Assert.Equal(G.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(CType(tab.Section1.Mass.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox).Text), 3.0, 6)
    End Sub
End Class
