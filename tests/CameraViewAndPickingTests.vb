Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Tool = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA

' The camera's view of a loaded star and planet, a click on a body with the pointer tool, and the marker draw of the
' star, on the interface as the start builds and shows it (ToolBarAndHintsTests).
<Collection("Program globals")>
Public Class CameraViewAndPickingTests
    Implements IDisposable
    Private ReadOnly Ui As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
        Ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' A star (at at astronomical units from the origin) and a planet (au astronomical units beyond it) saved and read
    ' back by the load step, then the view reset the load is followed by; the star's render point.
    Private Shared Function LoadedStar(Optional au As Double = 1, Optional at As Double = 0) As MTV3D65.TV_3DVECTOR
        AddBody(333000, 696000, New V(1.496E+8 * at, 0, 0))
        AddBody(1, 6371, New V(1.496E+8 * (at + au), 0, 0))
        Assert.True(SaveAndLoad())
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.HCFFNCFHJAHJNNEDOKOKEKKNLCCFLEGEBIIC()
        Return G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Position)
    End Function

    ' After a load the camera follows the heaviest body from the distance fitted to its neighbour: its eye is
    ' off the star and the star is in view.
    <Fact> Public Sub LoadedSimulationComesIntoView()
        Dim star = LoadedStar()
        Dim camera = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        Assert.Equal(1, camera.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG())
        Dim eye = camera.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetPosition()
        Assert.NotEqual(star.z, eye.z)
        Assert.True(camera.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(star))
    End Sub

    ' As above with the star away from the origin: the distance is fitted as for a star at the origin, so it is in view.
    <Fact> Public Sub LoadedSimulationAwayFromTheOriginComesIntoView()
        Dim star = LoadedStar(1, 5)
        Assert.True(G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(star))
    End Sub

    ' With the tool bar's pointer tool, which the start chooses and marks, a click (the left
    ' button let go) on the star selects it, and the properties tab takes it on the next frame; also in a world wide
    ' enough that the start view's eye is thousands of units from the star.
    <Fact> Public Sub ClickOnABodyWithThePointerToolSelectsIt()
        Dim star = LoadedStar(1000)
        Call New MTV3D65.TVEngine().SetCamera(G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP)
        Assert.Equal(Tool.Selector, Ui.EMNGODHEBLEMOMAALMIMILHKMPGCMLMLCNFM())
        Dim x, y As Single
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(star, x, y)
        ToolBarAndHintsTests.Frame(CInt(x), CInt(y))
        Dim mouse = G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC
        mouse.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0)
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = True
        ToolBarAndHintsTests.Frame(CInt(x), CInt(y))
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = False
        Assert.Equal(1, Ui.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
        ToolBarAndHintsTests.Frame(CInt(x), CInt(y))
        Assert.Equal(1, Ui.UIClsInstance.PropertiesTab.BodyIndex)
        Assert.True(Ui.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNormal.Checked)
    End Sub

    ' With the multi-select tool, clicks (as with the pointer tool above) on the star and then on the planet select
    ' both (the eye set back so that both are in view).
    <Fact> Public Sub MultiSelectToolClicksSelectTwoBodies()
        LoadedStar()
        Dim camera = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP
        Call New MTV3D65.TVEngine().SetCamera(camera)
        camera.SetPosition(0.8, 0, 8)
        ToolBarAndHintsTests.Click(Ui.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdMultiSelect)
        Dim mouse = G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC
        For Each i In {1, 2}
            Dim x, y As Single
            G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Position), x, y)
            mouse.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0)
            mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = True
            ToolBarAndHintsTests.Frame(CInt(x), CInt(y))
            mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = False
        Next
        Assert.Equal({1, 2}, Ui.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
    End Sub

    ' The marker draw of the hovered star keeps it, both seen from afar (its label, of the largest size the
    ' text drawer loads) and with the camera's eye on it (no finite screen size: no ring).
    <Fact> Public Sub HoveredStarKeepsItsMarkerFromAfarAndOnTheEye()
        Dim star = LoadedStar()
        Dim camera = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP
        G.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH = New MTV3D65.TVScreen2DImmediate
        ' Shown as a body the add-body window has placed (only such a body's label and ring are drawn).
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).MKFPKPFLFAPILCNOBGBFEFCDLFIJALOMHFBH = True
        Ui.ActiveSlot = 1
        For Each eye In {camera.GetPosition(), star}
            camera.SetPosition(eye.x, eye.y, eye.z)
            G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).UpdateRender()
            G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.LMDCDIKLHMFMFFBOOMAKAPGBEKLIAFMHPLPG()
            Assert.True(G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(1))
        Next
    End Sub
End Class
