Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

' The display and screen options (with the trails panel) in the side window's options panel, and
' the marker of the body under the pointer, on the interface as the start builds it (ToolBarAndHintsTests), driven by the
' pointer the input step reads and the interface's frame step.
<Collection("Program globals")>
Public Class OptionsAndToolsTests
    Implements IDisposable
    Private ReadOnly Ui As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
    Private ReadOnly Options As BDIFOLHPLCBGAOHNENMDCOINBEMGEHMCJPLL

    ' The options panel as the side window shows it.
    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
        Ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
        Dim side = Ui.UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE
        Options = side.HGLLOLEDGPMNOHDFFIFOPEOLDOHGDOKBBNMH
        side.DHKJGONBCBAODHCMIGOFDGGIBOONAPGMBJOK()
        ToolBarAndHintsTests.Frame(900, 900) : ToolBarAndHintsTests.Frame(900, 900)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' Display options: the grid box switches the start's grid flag and the frame-rate box the program's meter (the
    ' time bar's frame-rate line); the panel's step shows a flag switched elsewhere in its box.
    <Fact> Public Sub DisplayBoxesSwitchTheGridAndTheFrameRateMeter()
        Dim display = Options.Display, flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        Dim grid = AppState.Settings.ShowGrid
        ToolBarAndHintsTests.Click(display.chkGrid)
        Assert.NotEqual(grid, AppState.Settings.ShowGrid)
        flags.KHDHKGPOMMMPHEENBACLPMMJMJIAKNMBEKGH = False
        ToolBarAndHintsTests.Click(display.chkFPS)
        Assert.True(flags.KHDHKGPOMMMPHEENBACLPMMJMJIAKNMBEKGH)
        flags.KHDHKGPOMMMPHEENBACLPMMJMJIAKNMBEKGH = False
        ToolBarAndHintsTests.Frame(900, 900)
        Assert.False(display.chkFPS.Checked)
    End Sub

    ' Screen options: the trails panel in it shows the trail manager's state, and its box hides the trails (and disables
    ' the length controls).
    <Fact> Public Sub TrailsPanelInTheScreenOptionsSwitchesTheTrails()
        Dim trails = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE
        trails.NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD = 120
        ToolBarAndHintsTests.Frame(900, 900)
        Dim panel = Options.ScreenOptions.grpTrails
        Assert.Equal(120.0, panel.txtMinSegments.GetValue())
        Assert.True(panel.chkTrails.GetChecked())
        ToolBarAndHintsTests.Click(panel.chkTrails)
        Assert.False(trails.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ)
        Assert.False(panel.chkAuto.Enabled)
    End Sub

    ' A frame with the pointer at (x, y), as the input step reads it for the interface and for the scene.
    Private Shared Sub Pointer(x As Integer, y As Integer)
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0)
        ToolBarAndHintsTests.Frame(x, y)
    End Sub

    ' Marker: the body under the pointer becomes the interface's active slot and enters the renderer's marker list;
    ' a pointer away from it takes the marker off.
    <Fact> Public Sub HoveredBodyGetsItsMarker()
        Dim b = AddBody(1, 0.1, New V(0, 0, 0))
        Dim r = G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(b.Position)
        Dim camera = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP
        camera.SetPosition(r.x, r.y, r.z - 100)
        Call New MTV3D65.TVEngine().SetCamera(camera)
        Dim x, y As Single
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(r, x, y)
        Dim markers = G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.JKPHIAHKEFKGKOAGDKPAMDFEBGCFJKOEHOIB
        Pointer(CInt(x) + 3, CInt(y))
        Assert.Equal(1, Ui.ActiveSlot)
        Assert.True(markers.IsOpen(1))
        ' The marker draw sizes the body from the start's perspective: the body stays (a failed draw removes it).
        G.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH = New MTV3D65.TVScreen2DImmediate
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.LMDCDIKLHMFMFFBOOMAKAPGBEKLIAFMHPLPG()
        Assert.True(G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(1))
        Pointer(CInt(x) + 100, CInt(y))
        Assert.False(markers.IsOpen(1))
    End Sub

    ' The overlay lines box, which lay under the light group's phantom-sun box, switches the lines only.
    <Fact> Public Sub OverlayLinesBoxTakesItsOwnClick()
        Dim lines = AppState.Overlay.ShowLines, phantom = G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.PEBHGGKLEPGKCBJLLDGLELILOPEADFNLHMLK
        ToolBarAndHintsTests.Click(Options.ScreenOptions.grpConstellations.chkLines)
        Assert.NotEqual(lines, AppState.Overlay.ShowLines)
        Assert.Equal(phantom, G.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.PEBHGGKLEPGKCBJLLDGLELILOPEADFNLHMLK)
    End Sub

    ' The stereo group's pop-up toggle opens the 3D pop-up, whose mode list sets the stereo mode.
    <Fact> Public Sub StereoPopupListsItsModesAndSetsTheChosenOne()
        ToolBarAndHintsTests.Click(Options.Display.grp3D.cmd3DPopup)
        Dim popup = Ui.UIClsInstance.Controls.OfType(Of JDMPJOCLHBGMDDLBJOIABOFEBNDOBAGCHDFF)().Single()
        ToolBarAndHintsTests.Click(popup.cmb3DOptions)
        Dim list = popup.cmb3DOptions.AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF()
        Assert.Equal(5, list.Controls.Count)
        ToolBarAndHintsTests.Click(list.Controls.Single(Function(c) c.Name = "SideBySide"))
        Assert.Equal(DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.SideBySide, G.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.EDKNLGEFDNOFJJFBJODAPPKPMMLLHANDLJMB)
        G.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE = New StereoSettings
    End Sub

    ' The background brightness slider's bar (sized by the slider's set-up) takes a click at a fifth
    ' of its length, and the brightness follows.
    <Fact> Public Sub BrightnessSliderTakesAClick()
        Dim bar = Options.Display.grpBackground.sldBrightness._Hscrollbar
        Dim x = bar.Location.x + bar.Size.x \ 5, y = bar.Location.y + bar.Size.y \ 2
        ToolBarAndHintsTests.Frame(x, y) : ToolBarAndHintsTests.Frame(x, y, True) : ToolBarAndHintsTests.Frame(x, y)
        Assert.InRange(Simulation.BodyInfo.Background.Brightness, 0.1F, 0.3F)
        Simulation.BodyInfo.Background.Brightness = 1
    End Sub

    ' Sliders that had no range (a click set 0) give values inside theirs, clicked at a fifth of their
    ' bars: the view options' scale, the field-of-view pop-up's (its reset puts 60 back), and the rope pop-up's five
    ' (its reset puts their reset values on them; a click then writes a whole segment count).
    <Fact> Public Sub SlidersClickInsideTheirRanges()
        Dim root = Ui.UIClsInstance
        Dim clickAt = Function(s As MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH) As Single
                          Dim b = s._Hscrollbar, x = b.Location.x + b.Size.x \ 4, y = b.Location.y + b.Size.y \ 2
                          ToolBarAndHintsTests.Frame(x, y) : ToolBarAndHintsTests.Frame(x, y, True) : ToolBarAndHintsTests.Frame(x, y)
                          Return s.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
                      End Function
        ToolBarAndHintsTests.Click(Options.chkLineUpOrProportional.Controls(3)) ' the layout strip's second item (flag off) makes the scale usable
        ToolBarAndHintsTests.Frame(900, 900)
        Assert.InRange(clickAt(Options.sldScale), 0.15F, 0.35F)
        ToolBarAndHintsTests.Click(root.Controls.OfType(Of IFPJBDKFPLCMNMIBFJMOKBOKFPEHONIDNBNB)().Single().cmdFOV._Main)
        Dim fov = root.Controls.OfType(Of KPLPEIILHHJLFEBMBNBIFIEEPEEIIAFPPHMP)().Single(), fovSlider = fov.Controls.OfType(Of MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH)().Single()
        Assert.InRange(clickAt(fovSlider), 30.0F, 60.0F)
        ToolBarAndHintsTests.Click(fov.Controls.OfType(Of DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL)().Single())
        Assert.Equal(60.0F, fovSlider.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), 3)
        Dim pair = {TestWorld.AddBody(1, 1, New V(0, 0, 0)), TestWorld.AddBody(1, 1, New V(10, 0, 0))}
        Ui.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(pair.Select(Function(b) Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, b)).ToArray())
        ToolBarAndHintsTests.Frame(900, 900) : ToolBarAndHintsTests.Frame(900, 900)
        ToolBarAndHintsTests.Click(root.PropertiesTab.Section3.Controls.OfType(Of PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM)().Single()._Sub)
        Dim rope = root.Controls.OfType(Of BPLLEFBHNBECBJGJKBPOFGIILOIKGLCNPDID)().Single()
        Dim sliders = {rope.sldSegments, rope.sldMass, rope.sldInterFriction, rope.sldStiff, rope.sldStiffMult}
        ToolBarAndHintsTests.Click(rope.Controls.OfType(Of DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL)().Last())
        Dim resets = {10, 0.1, 10, 1, 3}
        Assert.Equal(resets, sliders.Select(Function(s) Math.Round(CDbl(s.GetNumber()), 3)))
        For i = 0 To 4
            Assert.InRange(clickAt(sliders(i)), 0.2 * resets(i), resets(i))
        Next
        Assert.Equal(5, G.GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.HFPMHEPJBOLLPBLNMBELICBEBJJIOPJKMHMK)
    End Sub

    ' A click on the trails panel's segments box focuses its text field; a number typed and ended
    ' with Return becomes the trails' segment count, and "abc" with Return is taken without an error.
    <Fact> Public Sub TrailsSegmentsBoxTakesATypedNumber()
        Dim box = CType(Options.ScreenOptions.grpTrails.txtMinSegments.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        ToolBarAndHintsTests.Click(box)
        Assert.True(box.IsFocused)
        PropertiesTabTests.Typed(box, "50")
        Assert.Equal(50, G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD)
        box.Focus() : PropertiesTabTests.Typed(box, "abc")
    End Sub
End Class
