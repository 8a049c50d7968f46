Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Issue 6 job 4 and issue 5 job 4: the add-body window and its tool in the side window as the start builds the
' interface and its frame step runs them (tool bar button, group tab, entry, the pending body the step carries
' with the pointer, the click in the scene that places it), and the side window's view options.
<Collection("Program globals")>
Public Class ViewJobs10Tests
    Implements IDisposable
    Private ReadOnly Ui As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

    ' The interface as ViewJobs7Tests builds it, the side window and tool bar moved clear of the other windows,
    ' over an empty world as SimJobs2Tests makes it.
    Public Sub New()
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New LLCJNCBMJPABPBGKBGOBIIEDDGBFKOCOAKIM
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD = New KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
        G.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB = New PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF = G.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB
        AppState.Controllers.Attach(IntPtr.Zero)
        AppState.TextureFactory = New MTV3D65.TVTextureFactory
        AppState.MaterialFactory = New UniverseSandbox.MaterialManager
        Dim gui As New GuiManager
        gui.Initialize()
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.Initialize()
        gui.Open("first")
        gui.Show()
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = New MTV3D65.TVScene
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = New MTV3D65.TVMathLibrary
        G.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI = New MTV3D65.TVMesh(0) {}
        G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI = New OMCONGOHIPIOMMJMMAKGLBKOMENHMOIBPNJM With {.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP = New MTV3D65.TVCamera}
        G.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ = New MTV3D65.TVGlobals
        G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL = New IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI(0) {}
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New FKBMGKHIPAELKKKOJEKJHHJJMGCMICOPFIEM(0) {}
        G.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM = New PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN(0) {}
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ResetPhysics()
        G.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        Ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
        Ui.BEMKEKLOLELOCAEINCHDDJMKPIKLGKNMLOEA()
        Ui.UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.Position = New Squid.Point(300, 300)
        Ui.UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.Position = New Squid.Point(600, 560)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' One frame of the interface with the pointer at (x, y), the left button held or not, as the input step reads the mouse.
    Private Sub Frame(x As Integer, y As Integer, Optional held As Boolean = False)
        Dim read As New JDPPLEBMOKDHBAJLGMOLKMMFKKGKAAKMMAIK With {.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0), .AOFDPOENMKHDAAECCDHPNCFLEIHGKJMHNFFH = held}
        GetType(JKLBIHABODDCIMOECLPEKCFGPDJKMDFHMEGL).GetField("AKDPLNFIEAKFCBEAMHHJCLLHPFEGMMAHHBLL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK, read)
        Ui.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub

    ' The program's input step (after the input update) on a left-button release at (x, y).
    Private Sub Release(x As Integer, y As Integer)
        Dim mouse = G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC
        mouse.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, 0)
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = True
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.BGOHJGHNIAIOOFHMBGMELLKIIKIFFENAIKAC()
        mouse.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH = False
    End Sub

    Private Sub Click(c As Squid.Control)
        Dim x = c.Location.x + 2, y = c.Location.y + 2
        Frame(x, y) : Frame(x, y, True) : Frame(x, y)
    End Sub

    ' The whole add-body job: the tool bar's new-body button opens the window; a group tab fills the entry list;
    ' an entry makes a pending body; with the pointer over the scene the window's step brings it into the scene,
    ' and a click there places it (the window holds no body any more).
    <Fact> Public Sub NewBodyButtonTabAndEntryPlaceABody()
        Dim root = Ui.UIClsInstance, win = root.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB
        Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNew)
        Frame(900, 900) : Frame(900, 900)
        Assert.True(win.Visible)
        Click(win.DJGJKEEFCBJHKGDJLOGIDKPCOFKBPCGPHNCG().EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(173290)))
        Dim entries = win.JAOALGLKLGIPLPHLDFFALJPIELBEAIBILDPI().Content.Controls
        Assert.Equal(13, entries.Count)
        Click(entries(0))
        Assert.Equal(1, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.True(win.ALNLMIMGIBBFACNMKCHENBHDJNNJNDFKCNBE)
        Assert.False(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG)
        Frame(900, 900) : Frame(900, 900)
        Assert.True(win.EADDDDKHJPAACKEIFNPGOKFPKOAHJKOJEKCP)
        Release(900, 900)
        Assert.False(win.ALNLMIMGIBBFACNMKCHENBHDJNNJNDFKCNBE)
        Assert.Equal(1, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Assert.True(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG)
    End Sub

    ' The placement panel's velocity typed and ended with Return becomes the new body's launch speed.
    <Fact> Public Sub TypedVelocityEndedWithReturnSetsTheLaunchSpeed()
        Dim root = Ui.UIClsInstance, win = root.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB
        Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNew)
        Frame(900, 900)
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

    ' The side window's view options: a click on the auto-camera box sets the camera setting, and the camera's
    ' reset (which the make-live command and the end of tracking run) sets the box back to the setting's default.
    <Fact> Public Sub ViewOptionsBoxSetsTheCameraSetting()
        Dim side = Ui.UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE, box = side.HGLLOLEDGPMNOHDFFIFOPEOLDOHGDOKBBNMH.chkAutoCamera
        Dim camera = G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF
        side.DHKJGONBCBAODHCMIGOFDGGIBOONAPGMBJOK()
        Frame(900, 900) : Frame(900, 900)
        Click(box)
        Assert.True(camera.JFCFIKKIJODOCAOCKHBNMPCKNKEAFEJNPIGK)
        Click(box)
        Assert.False(camera.JFCFIKKIJODOCAOCKHBNMPCKNKEAFEJNPIGK)
        camera.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        Assert.True(box.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP())
    End Sub
End Class
