Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The desktop's bars and pop-up toggles, and the time bar's number box drag, on the interface the start shows
' (ToolBarAndHintsTests.StartInterface), driven by the pointer the input step reads.
<Collection("Program globals")>
Public Class BarsTests
    Implements IDisposable
    Private ReadOnly Root As FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN

    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
        Root = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' Pressing in the time bar's time-step box and dragging the pointer up steps the box's value up (its events
    ' are on from its set-up); Return then gives the simulation that time step.
    <Fact> Public Sub DraggingUpInTheTimeStepBoxRaisesItsValue()
        Dim bar = Root.TimeBar, clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(1)
        ToolBarAndHintsTests.Frame(1, 1)
        Dim box = bar.txtTimeStep.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM
        Dim x = box.Location.x + 2, y = box.Location.y + 2
        ToolBarAndHintsTests.Frame(x, y) : ToolBarAndHintsTests.Frame(x, y, True)
        Dim before = bar.txtTimeStep.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM
        ' The input update's reading of the drag: the left button held since the press, the pointer 40 px higher.
        Dim mouse = G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ = True
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).NMOIBIAFOAJJILIEHNJFBCAMMFDNOODIBHLN = New MTV3D65.TV_3DVECTOR(x, y, 0)
        mouse.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y - 40, 0)
        ToolBarAndHintsTests.Frame(x, y - 40, True)
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ = False
        Dim after = bar.txtTimeStep.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM
        Assert.True(after > before, before & " -> " & after)
        box.Focus()
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Pressed = True}})
        Root.Update()
        Squid.GUI.SetKeyboard({})
        Assert.Equal(after, clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), 5)
    End Sub

    Private Function Bar(Of T As Squid.Control)() As T
        Return Root.Controls.OfType(Of T)().Single()
    End Function

    Private Function Opened(Of T As Squid.Control)() As Boolean
        Return Root.Controls.OfType(Of T)().Any()
    End Function

    ' A click in the middle of a control (the camera bar's rows overlap by a few pixels at their edges).
    Private Shared Sub ClickMiddle(c As Squid.Control)
        Dim x = c.Location.x + c.Size.x \ 2, y = c.Location.y + c.Size.y \ 2
        ToolBarAndHintsTests.Frame(x, y) : ToolBarAndHintsTests.Frame(x, y, True) : ToolBarAndHintsTests.Frame(x, y)
    End Sub

    ' The camera bar's pop-up toggles open their own pop-ups: the photo toggle's side part the screenshot
    ' pop-up, the rotate toggle's the orbit pop-up, the field-of-view toggle the field-of-view pop-up.
    <Fact> Public Sub CameraBarTogglesOpenTheirOwnPopups()
        Dim cam = Bar(Of IFPJBDKFPLCMNMIBFJMOKBOKFPEHONIDNBNB)()
        ToolBarAndHintsTests.Click(cam.cmdPhoto._Sub)
        Assert.True(Opened(Of EPAPOPMBKHEBBJEAFNHJLLPJMIOMNHLDDABP)())
        ToolBarAndHintsTests.Click(cam.cmdRotate._Sub)
        Assert.True(Opened(Of HGDJLNIEKPMOCLDFMPDANPOCKKHCNONIGNGF)())
        ToolBarAndHintsTests.Click(cam.cmdFOV._Main)
        Assert.True(Opened(Of KPLPEIILHHJLFEBMBNBIFIEEPEEIIAFPPHMP)())
    End Sub

    ' Camera bar: it shows on the desktop, and its photo button asks the render loop for a screenshot.
    <Fact> Public Sub CameraBarPhotoButtonAsksForAScreenshot()
        Dim cam = Bar(Of IFPJBDKFPLCMNMIBFJMOKBOKFPEHONIDNBNB)()
        Assert.True(cam.Visible)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HPIGCDDDBEBLLJJCBAIJKNKFGDEDGOPFPDKK = False
        ClickMiddle(cam.cmdPhoto._Main)
        Assert.True(G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HPIGCDDDBEBLLJJCBAIJKNKFGDEDGOPFPDKK)
    End Sub

    ' Quick bar: its chart button turns focus mode on, and the camera's frame in focus mode runs.
    <Fact> Public Sub QuickBarChartButtonTurnsOnFocusMode()
        Dim quick = Bar(Of AHANGJAKKCKOFLOIOPLGEIEGAGBMDPNPPDFC)()
        Assert.False(G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        ToolBarAndHintsTests.Click(quick.cmdChart)
        Assert.True(G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL() ' the camera's next frame places its target area
    End Sub

    ' Button bar: its buttons fade in once the pointer reaches its first button, and its interface button
    ' hides the interface.
    <Fact> Public Sub ButtonBarFadesInAndItsInterfaceButtonHidesTheInterface()
        Dim buttons = Bar(Of PCGGAPJPHFAPHBGGKLGELJFDHIDFIJNCKNPH)()
        ToolBarAndHintsTests.Frame(900, 900)
        Assert.Equal(0F, buttons.cmdUI.Opacity)
        ToolBarAndHintsTests.Frame(buttons.cmdFullScreen.Location.x + 2, buttons.cmdFullScreen.Location.y + 2)
        Threading.Thread.Sleep(50)
        ToolBarAndHintsTests.Frame(buttons.cmdFullScreen.Location.x + 2, buttons.cmdFullScreen.Location.y + 2)
        Assert.True(buttons.cmdUI.Opacity > 0F)
        ToolBarAndHintsTests.Click(buttons.cmdUI)
        Assert.True(G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.KAIBFLHPGLFLOCJOHIHDFHOHFGDEJLKNJLDI())
    End Sub

    ' Button bar: its Open opens a page in the web-page panel (the root's page opener, OpenPage), so the pointer
    ' state becomes the page state.
    <Fact> Public Sub ButtonBarOpenOpensAPage()
        Dim buttons = Bar(Of PCGGAPJPHFAPHBGGKLGELJFDHIDFIJNCKNPH)()
        ToolBarAndHintsTests.Click(buttons.cmdOpen)
        Assert.Equal(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Documentation, G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.StateClsInstance.Kind)
    End Sub

    ' Gizmo: with a body selected in view and the move tool on (as the add-body window's entry sets it), the
    ' gizmo shows under the body, and its rotate button switches to the rotate tool.
    <Fact> Public Sub GizmoShowsUnderTheSelectedBodyAndSwitchesTool()
        Dim gizmo = Bar(Of GBAMDCLIBCIOJPFLPCKKNELCGIHMHBFGHEFJ)()
        Dim ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.SetPosition(0, 0, -100) ' looking at the body
        Dim body = TestWorld.AddBody(1, 1, New MTV3D65.TV_3DVECTOR(0, 0, 0))
        ui.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, body))
        ToolBarAndHintsTests.Frame(900, 900)
        Assert.False(gizmo.Visible)
        ui.HGIFAIAHFKNHEOCMJKPEGHIOGDIKBDGEPFPP(HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA.Move)
        For i = 1 To 3 : ToolBarAndHintsTests.Frame(900, 900) : Threading.Thread.Sleep(30) : Next
        Assert.True(gizmo.Visible)
        ToolBarAndHintsTests.Click(gizmo.cmdRotate)
        Assert.Equal(HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD.AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA.Rotate, ui.EMNGODHEBLEMOMAALMIMILHKMPGCMLMLCNFM())
    End Sub

    ' The time bar's quality slider, opened out with the bar's expand button, takes clicks at 20 % and
    ' 80 % of its bar, and the simulation's quality follows it.
    <Fact> Public Sub TimeBarQualitySliderTakesClicks()
        Dim bar = Root.TimeBar
        ClickMiddle(bar._ExpandButton)
        For i = 1 To 100
            ToolBarAndHintsTests.Frame(1, 1) : Threading.Thread.Sleep(10)
            If bar.Size.y = 150 Then Exit For
        Next
        Dim slider = bar.Controls.OfType(Of MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH)().Single()._Hscrollbar
        Dim y = slider.Location.y + slider.Size.y \ 2
        For Each share In {0.2, 0.8}
            Dim x = slider.Location.x + CInt(slider.Size.x * share)
            ToolBarAndHintsTests.Frame(x, y) : ToolBarAndHintsTests.Frame(x, y, True) : ToolBarAndHintsTests.Frame(x, y)
            Assert.InRange(G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.MKGIIMOCAEHHLNBCIDHPGPNNKIPKMIMGDMFJ, share - 0.1, share + 0.1)
        Next
    End Sub

    ' After the quick bar's edit button, its sun button and (edit again) its chart button each leave
    ' edit mode without failing (leaving hides the target area entering made).
    <Fact> Public Sub QuickBarSunOrChartAfterEditKeepsRunning()
        Dim quick = Bar(Of AHANGJAKKCKOFLOIOPLGEIEGAGBMDPNPPDFC)()
        For Each other In {quick.cmdSun, quick.cmdChart}
            ToolBarAndHintsTests.Click(quick.cmdEdit)
            Assert.True(G.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
            ToolBarAndHintsTests.Click(other)
        Next
    End Sub

    ' In the camera bar's orbit pop-up, "30" typed in the H box and ended with Return becomes the
    ' orbit's horizontal setting (read as the handler reads it), which the orbit turns the camera by.
    <Fact> Public Sub TypedOrbitAngleSetsTheOrbit()
        ToolBarAndHintsTests.Click(Bar(Of IFPJBDKFPLCMNMIBFJMOKBOKFPEHONIDNBNB)().cmdRotate._Sub)
        Dim box = CType(Bar(Of HGDJLNIEKPMOCLDFMPDANPOCKKHCNONIGNGF)().Controls.OfType(Of AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL)().First().GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EIFMJCKAJHDLKJLCLMPMKIICBPPHEOOIDDJP = 0
        ToolBarAndHintsTests.Click(box)
        box.Text = "30"
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Pressed = True}})
        Root.Update()
        Squid.GUI.SetKeyboard({})
        Assert.NotEqual(0.0F, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EIFMJCKAJHDLKJLCLMPMKIICBPPHEOOIDDJP)
        Assert.Equal(CSng(G.GOCCNJJCLBDBFHEHFLBCEEPMJIILJKIODCDI("30")), G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EIFMJCKAJHDLKJLCLMPMKIICBPPHEOOIDDJP)
    End Sub

    ' Edit, then sun on the quick bar gives the sun view back once the program's frame step runs: the
    ' edit camera, a second camera object the start makes, leaves edit mode in that step.
    <Fact> Public Sub QuickBarSunAfterEditGivesTheSunViewBack()
        Dim quick = Bar(Of AHANGJAKKCKOFLOIOPLGEIEGAGBMDPNPPDFC)()
        G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL ' the main window, as the start makes it
        G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP = New CameraScript ' the video capture, as CreateFrameObjects
        TestWorld.AddBody(1, 1, New VectorMath.DVector3(0, 0, 0))
        ToolBarAndHintsTests.Click(quick.cmdEdit)
        ToolBarAndHintsTests.Click(quick.cmdSun)
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        ToolBarAndHintsTests.Frame(1, 1)
        Assert.False(G.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        Assert.Equal({True, False}, {quick.cmdSun.Checked, quick.cmdEdit.Checked})
    End Sub
End Class
