Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' Panels and settings: values set under one name and read under another, restored through the
' program's own interface code (the started interface as ToolBarAndHintsTests builds it).
<Collection("Program globals")>
Public Class AuditPanelsTests
    Implements IDisposable

    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' The two web panels' page views each draw into their own pair of textures: when the main panel lays its
    ' view out at a new height (the view's size pass frees its old textures by name and makes new ones), the
    ' second panel's textures stay.
    <Fact> Public Sub ResizedPageViewKeepsTheOtherPanelsTextures()
        Dim root = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance
        Dim main = root.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.Browser, other = root.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.Browser
        main.Size = New Squid.Point(main.Size.x, main.Size.y - 100)
        main.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        For Each t In {other.JPHBAEGDAJLOFPCOHFMBHHGDBOFILPDGIPCO, other.KJBGHNBBHDFDGKABBOIMPJNMJLPNFCCLEHDK}
            Assert.Equal(other.Size.y, G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureInfo(t).Height)
        Next
    End Sub

    ' The tool bar where the start leaves it: the tutorial's button windows stay hidden until opened, so a click on
    ' the bar's normal-pointer button reaches it and gives the selector back.
    <Fact> Public Sub ToolBarFirstButtonTakesAClickWhereTheStartLeavesIt()
        Dim ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
        ui.JOKCBEFABOCIKIJOHDDIFFCKHADEDLHIAMHP(HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA.Hand)
        ToolBarAndHintsTests.Click(ui.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNormal)
        Assert.Equal(HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA.Selector, ui.EMNGODHEBLEMOMAALMIMILHKMPGCMLMLCNFM())
    End Sub

    ' The UI width the start sets as its default (Startup.Initialize: Settings.PanelWidth = 352) is the
    ' width the browser panel's layout gives its page view.
    <Fact> Public Sub StartUiWidthIsTheBrowserPageWidth()
        AppState.Settings.PanelWidth = 352
        Dim panel = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL
        panel.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        Assert.Equal(352, panel.Browser.Size.x)
    End Sub
End Class
