Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports Tool = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA
Imports Pointer = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG

' The tool bar, hover hints and pop-up list of the interface as the start builds and shows it
' (GuiManager and the interface manager, with the screen, camera controller and input), driven by the pointer the
' input step reads and the interface manager's frame step.
<Collection("Program globals")>
Public Class ToolBarAndHintsTests
    Implements IDisposable
    Private ReadOnly Ui As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

    Public Sub New()
        StartInterface()
        Ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
    End Sub

    ' The interface as the start makes and shows it, over an empty world (AddBodyWindowTests starts from it too).
    Friend Shared Sub StartInterface()
        StartGlobals()
        StartTests.ShownInterface()
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        ' The chart camera as the start's CreateFrameObjects makes it, beside the edit camera SetUpCamera made.
        G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF = New PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        ' An empty world as SimulationControlsTests makes it, which the side window's add-body step reads.
        AppState.MaterialFactory = New UniverseSandbox.MaterialManager
        G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = New MTV3D65.TVScene
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = New MTV3D65.TVMathLibrary
        G.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI = New MTV3D65.TVMesh(0) {}
        G.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ = New MTV3D65.TVGlobals
        G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL = New IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI(0) {}
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        G.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM = New PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN(0) {}
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ResetPhysics()
        G.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        ' The state the start leaves once the first scene is loaded (the first page set it to the documentation).
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.BEMKEKLOLELOCAEINCHDDJMKPIKLGKNMLOEA()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' One frame with the pointer at (x, y), the left button held or not, as the input step reads the mouse.
    Friend Shared Sub Frame(x As Integer, y As Integer, Optional held As Boolean = False)
        Dim read As New JDPPLEBMOKDHBAJLGMOLKMMFKKGKAAKMMAIK With {.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0), .AOFDPOENMKHDAAECCDHPNCFLEIHGKJMHNFFH = held}
        GetType(InputManager).GetField("AKDPLNFIEAKFCBEAMHHJCLLHPFEGMMAHHBLL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK, read)
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub

    Friend Shared Sub Click(c As Squid.Control)
        Dim x = c.Location.x + 2, y = c.Location.y + 2
        Frame(x, y) : Frame(x, y, True) : Frame(x, y)
    End Sub

    ' Hover hints: a control's hint shows by the pointer once the pointer has rested on it past the show
    ' delay (1 s of frame time), with its two lines, and the pointer takes the hint look.
    <Fact> Public Sub HoverHintShowsAfterTheDelay()
        Frame(5, 5)
        Dim target = Ui.UIClsInstance.HotControl
        Ui.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(target, "first", "second")
        Dim hud = Ui.UIClsInstance.Controls.OfType(Of IGCURHud)().Single()
        Dim clock = G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        Threading.Thread.Sleep(1100)
        clock.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        Frame(5, 5)
        Assert.False(hud.Visible)
        Frame(5, 5)
        Assert.True(hud.Visible)
        Assert.Equal({"first", "second"}, hud.Controls.OfType(Of Squid.Label)().Select(Function(l) l.Text))
        Assert.Equal(Pointer.PRIMARY_HINT, Ui.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.Kind)
    End Sub

    ' The hint rules: in the documentation state no hint shows and the state stays; an empty hint is never shown
    ' and gives the pointer its other hint look.
    <Theory>
    <InlineData(Pointer.Documentation, "first", Pointer.Documentation)>
    <InlineData(Pointer.Normal, "", Pointer.IMPORTANT_HINT)>
    Public Sub HintShowsOnlyInTheFreeStateAndWithAText(state As Pointer, hint As String, kind As Pointer)
        Frame(5, 5)
        Ui.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Ui.UIClsInstance.HotControl, hint)
        Ui.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(state)
        For i = 1 To 3 : Frame(5, 5) : Next
        Assert.False(Ui.UIClsInstance.Controls.OfType(Of IGCURHud)().Single().Visible)
        Assert.Equal(kind, Ui.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.Kind)
    End Sub

    ' Pointer tools: a click on a tool bar button picks its pointer tool, and the bar's update marks that
    ' tool's button. The normal and find buttons both give the selector (find also opens the side window's find
    ' panel), the new-body button the creator (it opens the add-body panel), the action button no tool.
    <Theory>
    <InlineData(0, Tool.Selector, 0)>
    <InlineData(1, Tool.MultiSelector, 1)>
    <InlineData(2, Tool.Hand, 2)>
    <InlineData(3, Tool.Selector, 3)>
    <InlineData(4, Tool.Creator, 4)>
    <InlineData(5, Tool.Normal, -1)>
    Public Sub ToolBarButtonsPickAndMarkThePointerTool(button As Integer, expected As Tool, marked As Integer)
        Dim bar = Ui.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM
        Dim buttons = {bar.cmdNormal, bar.cmdMultiSelect, bar.cmdHand, bar.cmdFind, bar.cmdNew, bar.cmdAction}
        bar.Position = New Squid.Point(600, 500)
        Ui.JOKCBEFABOCIKIJOHDDIFFCKHADEDLHIAMHP(Tool.Normal)
        Click(buttons(button))
        Frame(0, 1000)
        Assert.Equal(expected, Ui.EMNGODHEBLEMOMAALMIMILHKMPGCMLMLCNFM())
        Assert.Equal(Enumerable.Range(0, 6).Select(Function(i) i = marked), buttons.Select(Function(b) b.Checked))
        Dim side = Ui.UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE
        Assert.Equal(button = 4, side.POMMIHJOMLDNIFNNPLMEDKEHBEAPFMEDLGEM.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK())
        Assert.Equal(button = 3, side.KCGOAHLJPKBGNDKKGCHHDFAJKAKLEHLIDBNM.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK())
    End Sub

    ' The search box's return to the normal pointer (the bar's normal button pressed from code) gives the selector.
    <Fact> Public Sub ReturnToNormalPointerGivesTheSelector()
        Ui.JOKCBEFABOCIKIJOHDDIFFCKHADEDLHIAMHP(Tool.Hand)
        Ui.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.NHIEBBIPBDDGAFMEMPINDCOENPOLJBLKHKKA(Nothing)
        Assert.Equal(Tool.Selector, Ui.EMNGODHEBLEMOMAALMIMILHKMPGCMLMLCNFM())
    End Sub

    ' Pop-up list: a click on a drop-down opens its list beside it; a click on an entry picks it (the
    ' drop-down shows its text and tells its listeners) and closes the list.
    <Fact> Public Sub DropDownListPicksAnEntry()
        Dim box As New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM With {.Position = New Squid.Point(400, 300), .Size = New Squid.Point(120, 20)}
        Ui.UIClsInstance.Controls.Add(box)
        box.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN("a", "Alpha", "")
        box.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN("b", "Beta", "")
        Dim picked As String = Nothing
        AddHandler box.BEGDFMIHJFGDABHMHMNCKCHOOPOBHGFKBMKP, Sub(item) picked = item.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA
        Frame(450, 310)
        Click(box)
        Dim list = box.AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF()
        Assert.Same(Ui.UIClsInstance, list.Desktop)
        Dim entry = list.Controls.OfType(Of Squid.Button)().Single(Function(b) b.Text = "Beta")
        Click(entry)
        Assert.Equal("b", picked)
        Assert.Equal("Beta", box.Custom_Dropdown_Text)
        Assert.Null(list.Desktop)
    End Sub
End Class
