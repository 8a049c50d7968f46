Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' The add-body window and its tool in the side window as the start builds the
' interface and its frame step runs them (tool bar button, group tab, entry, the pending body the step carries
' with the pointer, the click in the scene that places it), and the side window's view options.
<Collection("Program globals")>
Public Class AddBodyWindowTests
    Implements IDisposable
    Private ReadOnly Ui As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

    ' The interface and world as ToolBarAndHintsTests builds them, the windows where the start leaves them.
    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
        Ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' The program's input step (after the input update) on a left-button release at (x, y).
    Private Shared Sub Release(x As Integer, y As Integer)
        Dim mouse = G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC
        mouse.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0)
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = True
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.BGOHJGHNIAIOOFHMBGMELLKIIKIFFENAIKAC()
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = False
    End Sub

    ' The whole add-body job: the tool bar's new-body button opens the window; a group tab fills the entry list;
    ' an entry makes a pending body; with the pointer over the scene the window's step brings it into the scene,
    ' and a click there places it (the window holds no body any more).
    <Fact> Public Sub NewBodyButtonTabAndEntryPlaceABody()
        Dim root = Ui.UIClsInstance, win = root.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB
        ToolBarAndHintsTests.Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNew)
        ToolBarAndHintsTests.Frame(900, 900) : ToolBarAndHintsTests.Frame(900, 900)
        Assert.True(win.Visible)
        ToolBarAndHintsTests.Click(win.DJGJKEEFCBJHKGDJLOGIDKPCOFKBPCGPHNCG().EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(173290)))
        Dim entries = win.JAOALGLKLGIPLPHLDFFALJPIELBEAIBILDPI().Content.Controls
        Assert.Equal(13, entries.Count)
        ToolBarAndHintsTests.Click(entries(0))
        Assert.Equal(1, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.True(win.ALNLMIMGIBBFACNMKCHENBHDJNNJNDFKCNBE)
        Assert.False(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG)
        ToolBarAndHintsTests.Frame(900, 900) : ToolBarAndHintsTests.Frame(900, 900)
        Assert.True(win.EADDDDKHJPAACKEIFNPGOKFPKOAHJKOJEKCP)
        Release(900, 900)
        Assert.False(win.ALNLMIMGIBBFACNMKCHENBHDJNNJNDFKCNBE)
        Assert.Equal(1, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.True(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG)
    End Sub

    ' The placement panel's velocity typed and ended with Return becomes the new body's launch speed.
    <Fact> Public Sub TypedVelocityEndedWithReturnSetsTheLaunchSpeed()
        Dim root = Ui.UIClsInstance, win = root.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB
        ToolBarAndHintsTests.Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNew)
        ToolBarAndHintsTests.Frame(900, 900)
        Dim box = CType(win.FCIPPKHMMMEJMEJOLEACEEGBPNDAAEGNHDEI().Velocity.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        box.Focus()
        box.Text = "5"
        Assert.True(box.IsFocused, "focus")
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Pressed = True}})
        root.Update()
        Assert.False(box.IsFocused, "left")
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Released = True}})
        Assert.Equal(G.ECLMPPEECPPKMKCOBGMFLJGOAKHHAHLBHCEF("5"), G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AABLPPMPEGMPECMDCMJGJKNJDBBNOIAMEGOE.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI)
    End Sub

    ' The side window's view options: the auto-camera and head-lamp boxes show their settings (on) once the panel is
    ' shown, so one click on each switches its setting off, and the camera's reset (which the
    ' make-live command and the end of tracking run) sets the auto-camera box back to the setting's default.
    <Fact> Public Sub ViewOptionsBoxSetsTheCameraSetting()
        Dim side = Ui.UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE, panel = side.HGLLOLEDGPMNOHDFFIFOPEOLDOHGDOKBBNMH
        Dim camera = G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF
        side.DHKJGONBCBAODHCMIGOFDGGIBOONAPGMBJOK()
        ToolBarAndHintsTests.Frame(900, 900) : ToolBarAndHintsTests.Frame(900, 900)
        Assert.True(panel.chkAutoCamera.Checked And panel.chkHeadLamp.Checked)
        ToolBarAndHintsTests.Click(panel.chkAutoCamera) : ToolBarAndHintsTests.Click(panel.chkHeadLamp)
        Assert.False(camera.JFCFIKKIJODOCAOCKHBNMPCKNKEAFEJNPIGK Or camera.POHPCNDHADCBNJJLEPOAICFHEEOGEOPIOEGM)
        camera.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        Assert.True(panel.chkAutoCamera.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP())
    End Sub

    ' A field of view given to the camera reaches the engine camera's frustum through the per-frame
    ' placement (read back from its projection), where before only the smoothed value's target moved.
    <Fact> Public Sub CameraFieldOfViewReachesTheFrustum()
        Dim camera = G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI, fov As Double
        camera.DOPKNPIPKCFBMMNDIHLMPACDCLFOHACBMEMA = 30.0F
        For i = 1 To 300
            camera.CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE(True) : Threading.Thread.Sleep(10)
            fov = 2 * Math.Atan(1 / camera.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetProjectionMatrix().m22) * 180 / Math.PI
            If Math.Abs(fov - 30) < 0.01 Then Exit For
        Next
        Assert.Equal(30.0, fov, 1)
    End Sub
End Class
