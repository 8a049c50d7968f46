Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The option windows and the object panel's temperature section as the screens
' run them on a user's clicks, on the globals the start makes (Startup.State: the interface manager
' for status lines, the settings, the world with its trails, the simulation and the bodies).
<Collection("Program globals")>
Public Class ScreensTests
    Public Sub New()
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        GetType(ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO).GetField("screenText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, New MTV3D65.TVScreen2DText)
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance = New FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(0.001)
        G.BKMNBCKKAEIILNHMCKJFEANLEDPDKAPGBDPN = New MTV3D65.TVScreen2DText
        G.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ = New MTV3D65.TVGlobals
        Squid.GUI.Renderer = New Gui.SquidRenderer
        G.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.KNLLADDNJJNEAMJOHDNBKDJOPNNMJEDJOHIL(True)
    End Sub

    ' A click on a check box (its main button set as a user would).
    Private Shared Sub Click(box As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO, value As Boolean)
        box.POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(value)
    End Sub

    ' Background group: the slider sets the sky's brightness; zero hides the sky, and showing it
    ' again from zero raises the brightness to 0.35.
    <Fact> Public Sub BackgroundSliderSetsBrightnessAndZeroHidesTheSky()
        Dim f As New Gui.BackgroundOptionsFrame
        Dim sky = G.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA
        f.sldBrightness.Value = 0.5F
        Assert.Equal(0.5F, Simulation.Background.Brightness)
        Assert.True(sky.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK())
        f.sldBrightness.Value = 0
        Assert.Equal(0.0F, Simulation.Background.Brightness)
        Assert.False(sky.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK())
        Click(f.chkBackground, True)
        Assert.True(sky.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK())
        Assert.Equal(0.35F, Simulation.Background.Brightness)
        Assert.Equal(0.35F, f.sldBrightness.Value, 5)
    End Sub

    ' The background's mode box switches the program's sky mode.
    <Fact> Public Sub BackgroundModeBoxSwitchesTheSkyMode()
        Dim f As New Gui.BackgroundOptionsFrame
        Dim before = Simulation.Settings.AlternateMode
        Click(f.chkMode, True)
        Assert.NotEqual(before, Simulation.Settings.AlternateMode)
    End Sub

    Private Shared Function Trails() As TrailsPanel
        Return New Panels.TrailsPrefs
    End Function

    ' A length typed into the trails box and ended with Return reaches the trail manager.
    <Fact> Public Sub ReturnCommitsTheTypedLength()
        Dim manager = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP}
        Dim p = Trails(), d As New Squid.Desktop
        d.Controls.Add(p)
        Dim box = CType(p.txtMinSegments.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        box.Focus()
        box.Text = "80"
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Pressed = True}})
        d.Update()
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Released = True}})
        Assert.Equal(80, manager.NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD)
        Assert.False(box.IsFocused)
    End Sub

    ' In auto mode the panel shows the manager's current length; it blanks it otherwise.
    <Theory>
    <InlineData(True, "120")>
    <InlineData(False, "")>
    Public Sub TrailsPanelShowsTheCurrentLengthOnlyInAutoMode(auto As Boolean, shown As String)
        Dim manager = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE
        manager.NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD = 120
        manager.MBJDMAPKNDPHGFLPEJKOEDKHJMGFPDHKDKFJ = auto
        Dim p = Trails()
        p.UpdatePanel()
        Assert.Equal(auto, p.chkAuto.GetChecked())
        Assert.Equal(shown, p.labCurrent.Text)
    End Sub

    ' Temperature section: a shown body's surface temperature becomes the title; a removed body
    ' leaves the last title in place.
    <Fact> Public Sub TemperatureSectionShowsTheBodysTemperature()
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        Dim i = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
        Dim body = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
        body.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
        Dim section As New CBIEGJFEDGFOOGLFAGOLFFHFECIHJEJPAJOJ
        section.AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(i)
        section.UpdateValues()
        Dim title = G.JAADFMHPDCGFNBHIDBMODHMPKPDHELKONCPG(body.SurfaceTemperature)
        Assert.Equal(title, section.InfoPanel.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK())
        body.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
        section.InfoPanel.SetTitle("")
        section.UpdateValues()
        Assert.Equal("", section.InfoPanel.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK())
    End Sub

    ' Mass/radius/density section: locking a property makes its box the locked one; unlocking it
    ' hands the lock to the last-ranked property (mass, radius, density -> density, mass, radius
    ' -> radius, mass, density).
    <Fact> Public Sub SectionLocksMassRadiusOrDensity()
        Dim section As New PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        Dim density = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(188554)
        section.SetLock(density, True, False)
        Assert.True(section.Density.KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE())
        Assert.False(section.Mass.KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE() Or section.Radius.KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE())
        section.SetLock(density, False, False)
        Assert.True(section.Radius.KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE())
        Assert.False(section.Mass.KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE() Or section.Density.KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE())
    End Sub

    ' Screen options: a click on the labels box switches the labels; the refresh shows the
    ' switches in the boxes and leaves them as they are.
    <Fact> Public Sub ScreenPanelSwitchesLabelsAndShowsTheSwitches()
        Dim p As New Panels.ScreenPrefs
        p.LoadStrings()
        Core.Scene.Labels.LabelsVisible = True
        Core.DisplaySettings.ShowHill = True
        p.UpdateState()
        Assert.True(p.chkLables.IsChecked And p.chkHill.IsChecked)
        Assert.True(Core.Scene.Labels.LabelsVisible And Core.DisplaySettings.ShowHill)
        Click(p.chkLables, False)
        Assert.False(Core.Scene.Labels.LabelsVisible)
    End Sub

    ' Overlay options: the master box switches lines and labels on together; picking a type
    ' switches the master on and hands the type's value to the renderer.
    <Fact> Public Sub OverlayMasterSwitchesLinesAndLabelsAndTypePicksTheOverlay()
        Dim f As New UniverseSandbox.OverlayFrame
        AppState.Overlay.ShowLines = False : AppState.Overlay.ShowLabels = True
        f.SyncWithSettings()
        Assert.True(f.chkConst.Checked)
        Click(f.chkConst, False)
        Click(f.chkConst, True)
        Assert.True(AppState.Overlay.ShowLines And AppState.Overlay.ShowLabels)
        f.SetupTexts()
        Click(f.chkConst, False)
        Dim picked = f.cmbType.Items(1)
        f.cmbType.SelectByText(picked.Text)
        Assert.Equal(picked.Value, AppState.Renderer.OverlayType)
        Assert.True(f.chkConst.Checked)
    End Sub
End Class
