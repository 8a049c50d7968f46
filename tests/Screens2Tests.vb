Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' The camera-path script dialog, the camera keyframe editor and the object action
' panel as a user clicks them, on the globals the start makes (Startup.State: the log, the scene, the
' interface manager, the settings, the world, the simulation, the camera controller and the path manager).
<Collection("Program globals")>
Public Class Screens2Tests
    Private ReadOnly paths As New CameraScript

    Public Sub New()
        NewWorld(0.001)
        GetType(ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO).GetField("screenText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, New MTV3D65.TVScreen2DText)
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP = paths
        paths.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        Squid.GUI.Renderer = New Gui.SquidRenderer
    End Sub

    ' A screen on the desktop, and a user's click on one of its controls.
    Private Shared Function Show(screen As Squid.Control) As Squid.Desktop
        Dim d As New Squid.Desktop With {.Size = New Squid.Point(1280, 1024)}
        d.Controls.Add(screen)
        Return d
    End Function

    Private Shared Sub Click(d As Squid.Desktop, c As Squid.Control)
        Squid.GUI.SetMouse(c.Location.x + 2, c.Location.y + 2, 0)
        d.Update()
        Squid.GUI.SetButtons({True}) : d.Update()
        Squid.GUI.SetButtons({False}) : d.Update()
    End Sub

    ' A camera path with points at 0, 4 and 8, padded as the program pads it.
    Private Shared Sub Fill(curve As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO)
        curve.HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(0F, New V(0, 0, 0))
        curve.HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(4F, New V(40, 10, 0))
        curve.HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(8F, New V(80, 0, 5))
        curve.LMAIDOGBNNJCPKLCOGFIFCCIOCLPOFIFIONH()
    End Sub

    ' Script dialog: "add point" puts a keyframe on the camera's position path at the slider's
    ' time, at the place the path passes then.
    <Fact> Public Sub AddPointPutsAKeyframeOnThePositionPath()
        Dim curve = paths.CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF
        Fill(curve)
        Dim dialog As New ScriptDialog
        dialog.sldTime.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 8)
        dialog.sldTime.SetNumber(2)
        Dim expected = curve.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(2.0F)
        Click(Show(dialog), dialog.cmdAddPoint)
        Assert.True(curve.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(2.0F))
        Assert.Equal(expected, curve.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN(2.0F).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM)
        Assert.False(paths.EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.ContainsKey(2.0F))
    End Sub

    ' Keyframe editor with cascade: a keyframe moved earlier by more than the gap to the one before takes
    ' every later keyframe along by the same step, each once.
    <Fact> Public Sub CascadedMoveEarlierShiftsEachLaterKeyframeOnce()
        Dim curve = paths.CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF
        Fill(curve)
        Dim keys = curve.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys.ToList()
        Dim rank = keys.IndexOf(8.0F)
        curve.NEOLOHACEGEFBJJNKMBANAEMOLOAMCEOJAOL(rank, 2.0F, True)
        Dim expected = keys.Select(Function(k, i) If(i >= rank, k - 6.0F, k)).OrderBy(Function(k) k)
        Assert.Equal(expected, curve.BFBBBKIHLCOLPMGGKJDNIODJDCKOLNCLMLKN.Keys)
    End Sub

    ' The dialog's check boxes flip the path manager's flags once per click, and the refresh shows a
    ' flag changed elsewhere without flipping it back.
    <Fact> Public Sub CheckBoxesFlipTheirFlagAndTheRefreshFollowsTheFlag()
        Dim dialog As New ScriptDialog
        Dim d = Show(dialog)
        Click(d, dialog.chkDraw)
        Assert.True(paths.HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM)
        paths.HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM = False
        dialog.UpdateValues()
        Assert.False(dialog.chkDraw.IsChecked())
        Assert.False(paths.HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM)
    End Sub

    ' Keyframe editor: the fields show where the camera looks at the keyframe, each axis in its
    ' own box; an index past the path shows nothing.
    <Theory>
    <InlineData(1, True)>
    <InlineData(2, True)>
    <InlineData(9, False)>
    Public Sub KeyframeEditorShowsTheKeyframesTarget(index As Integer, shown As Boolean)
        Fill(paths.EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL)
        Dim frame As New TriggerComponents.CameraAngleFrame
        frame.Index_ = index
        frame.UpdateValues()
        Dim texts = {frame.AngX.GetText(), frame.AngY.GetText(), frame.AngZ.GetText()}
        If shown Then
            Dim p = paths.EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL.GDHDEHGJJKGAPELFFIGJNFCGJHDEMBOCLAMG(index).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM
            Assert.Equal({G.GAGJPACFHMPFNEDDPBOEPDPMIBJGFPHOAFMP(p.X), G.GAGJPACFHMPFNEDDPBOEPDPMIBJGFPHOAFMP(p.Y), G.GAGJPACFHMPFNEDDPBOEPDPMIBJGFPHOAFMP(p.Z)}, texts)
        Else
            Assert.All(texts, Sub(t) Assert.True(String.IsNullOrEmpty(t)))
        End If
    End Sub

    ' Object action panel: delete asks first, and the second click removes the selected body.
    <Fact> Public Sub DeleteRemovesTheSelectedBodyOnConfirm()
        AddBody(1, 0.1, New V(0, 0, 0))
        Dim b = AddBody(1, 0.1, New V(5, 0, 0))
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(2)
        Dim panel As New UniverseSandbox.DimensionsControlHandler
        panel.Populate()
        Dim d = Show(panel)
        Click(d, panel.Delete)
        Assert.True(b.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
        Click(d, panel.Delete)
        Assert.False(b.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
        Assert.True(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
    End Sub

    ' The explosion splits the selected body with the split settings once confirmed; leaving the armed
    ' button cancels, and the cancel is recorded.
    <Fact> Public Sub ExplosionSplitsTheSelectedBodyOnlyOnConfirm()
        AddBody(1, 0.1, New V(0, 0, 0))
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.FIBFBOCHOEBODNPJNFLIFGPDFNGHFKPOCAAG = 13
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AAIIHLOGOCGJMOCFKPLJJJJJJKAPAJGPHADJ = 10
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(1)
        Dim panel As New UniverseSandbox.DimensionsControlHandler
        panel.Populate()
        Dim d = Show(panel)
        Dim count = Function() Enumerable.Range(1, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()).Count(Function(i) G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
        Click(d, panel.AddExplosion)
        Squid.GUI.SetMouse(1000, 1000, 0) : d.Update()
        Assert.Equal(1, count())
        Assert.Contains(UniverseSandbox.Tracking.UserAction.ExplosionCancelled, UniverseSandbox.Main.Tracker.Actions)
        Click(d, panel.AddExplosion)
        Click(d, panel.AddExplosion)
        Assert.True(count() > 1)
    End Sub

    ' The one-click actions use the body last set as the panel's menu index: "black hole" turns it into one.
    <Fact> Public Sub BlackHoleTurnsTheMenuBodyIntoABlackHole()
        AddBody(1, 0.1, New V(0, 0, 0))
        Dim b = AddBody(1, 0.1, New V(5, 0, 0))
        Dim panel As New UniverseSandbox.DimensionsControlHandler
        panel.Populate()
        panel.MenuIndex = 2
        Click(Show(panel), panel.BlackHole)
        Assert.Equal(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.BLACKHOLE, b.Type)
        Assert.NotEqual(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.BLACKHOLE, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Type)
    End Sub

    ' Side-panel tab: a click opens the side panel and checks the tab's icon, the next click
    ' closes it again; the tooltip follows.
    <Fact> Public Sub TabClicksOpenAndCloseTheSidePanel()
        Dim tab As New Gui.PanelTab
        Dim d = Show(tab)
        Dim panel = Globals.Game.Ui.Panel
        panel.Close(False)
        Click(d, tab.ClickArea)
        Assert.True(panel.IsOpen())
        Assert.True(tab.Icon.IsChecked())
        Click(d, tab.ClickArea)
        Assert.False(panel.IsOpen())
    End Sub

    ' Web page panel: pages visited go into the history; back and forward walk it and show the
    ' buttons that still lead somewhere.
    <Fact> Public Sub BrowserHistoryGoesBackAndForward()
        Dim frame As New UniverseSandbox.BrowserFrame
        frame.Setup()
        frame.AddHistory("page1.htm")
        frame.AddHistory("page2.htm")
        frame.AddHistory("page2.htm")
        Assert.Equal("page2.htm", frame.CurrentUrl())
        Assert.False(frame.BrowserCtrls.ForwardButton.Visible)
        frame.GoBack()
        Assert.Equal("page1.htm", frame.CurrentUrl())
        Assert.True(frame.BrowserCtrls.ForwardButton.Visible)
        Assert.False(frame.BrowserCtrls.BackButton.Visible)
        frame.GoForward()
        frame.GoForward()
        Assert.Equal("page2.htm", frame.CurrentUrl())
    End Sub

    ' The server check on closing the first tutorials: the service address points at this machine,
    ' where nothing answers, so the check fails.
    <Fact> Public Sub ServerCheckFailsWhenTheServiceDoesNotAnswer()
        Dim frame As New UniverseSandbox.BrowserFrame
        Assert.False(frame.CheckServer())
    End Sub
End Class
