Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

' The selected body's properties tab as the interface root makes it, handed the selection by the
' root's frame step (the interface as the start shows it, ToolBarAndHintsTests.StartInterface).
<Collection("Program globals")>
Public Class PropertiesTabTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' The interface with a body selected and one frame stepped; the tab the root holds.
    Private Shared Function Selected(ParamArray bodies As Body()) As ObjectPropertiesTab
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(bodies.Select(Function(b) Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, b)).ToArray())
        ToolBarAndHintsTests.Frame(900, 900)
        Return G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.PropertiesTab
    End Function

    ' The text put in the box being edited and ended with Return (pressed, a frame of the root, let go).
    Friend Shared Sub Typed(box As Squid.TextBox, text As String)
        box.Text = text
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Pressed = True}})
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.Update()
        Squid.GUI.SetKeyboard({New Squid.KeyData With {.Scancode = Squid.Keys.RETURN, .Released = True}})
    End Sub

    ' Selecting a body shows the tab with its mass in the mass box.
    <Fact> Public Sub SelectingABodyShowsItsValues()
        ToolBarAndHintsTests.StartInterface()
        Dim body = TestWorld.AddBody(3, 1, New V(0, 0, 0))
        Dim tab = Selected(body)
        ToolBarAndHintsTests.Frame(900, 900)
        Assert.True(tab.Visible)
        Assert.NotNull(tab.Section1.Parent)
        Assert.Equal(G.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(CType(tab.Section1.Mass.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox).Text), 3.0, 6)
    End Sub
    ' A mass typed in the tab's mass box and ended with Return becomes the body's mass.
    <Fact> Public Sub TypedMassReachesTheBody()
        ToolBarAndHintsTests.StartInterface()
        Dim body = TestWorld.AddBody(1, 1, New V(0, 0, 0))
        Dim box = CType(Selected(body).Section1.Mass.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        box.Focus()
        Typed(box, "5")
        Assert.Equal(G.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI("5"), body.Mass)
    End Sub

    ' With two bodies selected the tab shows the system section; a click on its rope button joins them.
    <Fact> Public Sub RopeButtonJoinsTwoBodies()
        ToolBarAndHintsTests.StartInterface()
        Dim tab = Selected(TestWorld.AddBody(1, 1, New V(0, 0, 0)), TestWorld.AddBody(1, 1, New V(10, 0, 0)))
        ToolBarAndHintsTests.Frame(900, 900)
        G.GIFMKLCMDNOHGICGFGMKHFJCAAJGGCLKENFJ.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
        Dim rope = tab.Section3.Controls.OfType(Of PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM)().Single()
        ToolBarAndHintsTests.Click(rope.Controls(1))
        Assert.True(G.GIFMKLCMDNOHGICGFGMKHFJCAAJGGCLKENFJ.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ)
    End Sub

    ' On the tab's second page the axis toggle, clicked, gives the body its axis layer.
    <Fact> Public Sub LayerToggleAddsItsLayer()
        ToolBarAndHintsTests.StartInterface()
        Dim body = TestWorld.AddBody(1, 1, New V(0, 0, 0))
        Dim tab = Selected(body)
        ToolBarAndHintsTests.Click(tab.tabList.EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(168266)))
        ToolBarAndHintsTests.Click(tab.Section13.chkAxis)
        Assert.True(body.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.KOGOLJMLPBKCCNFNHCGFELODLILFOLAKOEAO(DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA.LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Axis))
    End Sub
    ' A semi-major axis typed in the orbit section and ended with Return puts the body on an orbit of that axis
    ' around its parent (the heavier body the simulation's step finds pulling it; read back as the simulation reads it).
    <Fact> Public Sub TypedOrbitAxisPlacesTheBody()
        ToolBarAndHintsTests.StartInterface()
        Dim sun = TestWorld.AddBody(1000, 1, New V(0, 0, 0))
        Dim body = TestWorld.AddBody(1, 0.1, New V(5, 0, 0), New V(0, 0, 14))
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MHLNIEPOCIGEEHHCFENHMCBIJFODMGFLBDJB(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, body))
        Assert.Equal(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, sun), body.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP)
        Dim box = CType(Selected(body).Section4.oeAxis.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        ToolBarAndHintsTests.Frame(900, 900)
        box.Focus()
        Typed(box, "8")
        Dim orbit = G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CDNCGHMJMACELFBLHBHFAKCDMMKAMOCOLJAJ(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, body), body.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP)
        Assert.Equal(G.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB("8", 0), orbit.PKOCAMMEPIKMKEBKOOPGNBCDMFPCHBKPMKOA, 3)
    End Sub

    ' An axis typed for a body moving straight away from its parent describes no orbit (the state comes out NaN):
    ' the body keeps its place and speed.
    <Fact> Public Sub TypedAxisWithNoOrbitLeavesTheBody()
        ToolBarAndHintsTests.StartInterface()
        TestWorld.AddBody(1000, 1, New V(0, 0, 0))
        Dim body = TestWorld.AddBody(1, 0.1, New V(5, 0, 0), New V(5, 0, 0))
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MHLNIEPOCIGEEHHCFENHMCBIJFODMGFLBDJB(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, body))
        Dim box = CType(Selected(body).Section4.oeAxis.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        ToolBarAndHintsTests.Frame(900, 900)
        box.Focus()
        Typed(box, "8")
        Assert.Equal(5.0, body.Position.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
        Assert.Equal(5.0, body.Velocity.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
    End Sub

    ' A body with no parent (none found yet, as in a world loaded paused) has its orbit boxes disabled: a click
    ' does not reach the axis box's text, so no orbit is entered around a missing parent.
    <Fact> Public Sub OrbitBoxesTakeNoClickWithoutParent()
        ToolBarAndHintsTests.StartInterface()
        Dim tab = Selected(TestWorld.AddBody(1, 1, New V(0, 0, 0)))
        ToolBarAndHintsTests.Frame(900, 900)
        Dim box = tab.Section4.oeAxis.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM
        ToolBarAndHintsTests.Click(box)
        Assert.False(box.IsFocused)
    End Sub

    ' Going from two selected bodies back to the first alone shows the one-body page again.
    <Fact> Public Sub OneBodyLessShowsTheOneBodyPage()
        ToolBarAndHintsTests.StartInterface()
        Dim a = TestWorld.AddBody(1, 1, New V(0, 0, 0))
        Dim tab = Selected(a, TestWorld.AddBody(1, 1, New V(10, 0, 0)))
        Assert.Null(tab.Section1.Parent)
        Selected(a)
        Assert.NotNull(tab.Section1.Parent)
    End Sub

    ' The tab's fourth page tab takes a click and shows its page (the type section is only on it).
    <Fact> Public Sub FourthPageOpensByAClick()
        ToolBarAndHintsTests.StartInterface()
        Dim tab = Selected(TestWorld.AddBody(1, 1, New V(0, 0, 0)))
        ToolBarAndHintsTests.Click(tab.tabList.EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(168430)))
        Assert.NotNull(tab.Section19.Parent)
    End Sub

    ' A name typed in the name row's box (clicked) and ended with Return becomes the body's name.
    <Fact> Public Sub TypedNameReachesTheBody()
        ToolBarAndHintsTests.StartInterface()
        Dim body = TestWorld.AddBody(1, 1, New V(0, 0, 0))
        Dim box = CType(Selected(body).SummaryPanel.txtName.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        ToolBarAndHintsTests.Click(box)
        Typed(box, "Nova")
        Assert.Equal("Nova", body.Name)
    End Sub

    ' A value typed in the star section's first box (clicked) and ended with Return reaches the star (the box
    ' shows and takes its temperature).
    <Fact> Public Sub TypedStarValueReachesTheStar()
        ToolBarAndHintsTests.StartInterface()
        Dim star = TestWorld.AddBody(333000, 1, New V(0, 0, 0))
        star.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.STAR
        Dim box = CType(Selected(star).Section11.Mass.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        ToolBarAndHintsTests.Click(box)
        Typed(box, "6000")
        Assert.Equal(G.KBJIIPMHHPNKJDJMLABHCLJGCKOAECMGFIHO("6000"), star.Temperature)
    End Sub

    ' A click on the light section's on/off toggle (its middle, on its label) turns it on and gives the body its light layer.
    <Fact> Public Sub LightToggleAddsTheLightLayer()
        ToolBarAndHintsTests.StartInterface()
        Dim body = TestWorld.AddBody(1, 1, New V(0, 0, 0))
        Dim tab = Selected(body)
        ToolBarAndHintsTests.Click(tab.tabList.EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(168266)))
        Dim toggle = tab.Section9.LightOnOff, x = toggle.Location.x + toggle.Size.x \ 2, y = toggle.Location.y + toggle.Size.y \ 2
        ToolBarAndHintsTests.Frame(x, y) : ToolBarAndHintsTests.Frame(x, y, True) : ToolBarAndHintsTests.Frame(x, y)
        Assert.True(tab.Section9.LightOnOff.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP())
        Assert.True(body.JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN.KOGOLJMLPBKCCNFNHCGFELODLILFOLAKOEAO(DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA.LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Light))
    End Sub

    ' Another body selected while a box of the star section (which the new body's page has not) is being edited: the
    ' frame step goes on (the box's leaving changes the root's windows while the root steps them).
    <Fact> Public Sub SelectingAnotherBodyWhileEditingAStarBoxKeepsStepping()
        ToolBarAndHintsTests.StartInterface()
        Dim star = TestWorld.AddBody(333000, 1, New V(0, 0, 0))
        star.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.STAR
        ToolBarAndHintsTests.Click(Selected(star).Section11.Mass.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM)
        Selected(TestWorld.AddBody(1, 1, New V(10, 0, 0)))
        ToolBarAndHintsTests.Frame(900, 900)
    End Sub

    ' Right after the start (its rope settings hold zeros until then), the rope button's rope has the
    ' rope pop-up's 10 segments and pulls a body that has moved away back toward the other.
    <Fact> Public Sub RopeAtStartHasTenSegmentsAndPulls()
        G.GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.HFPMHEPJBOLLPBLNMBELICBEBJJIOPJKMHMK = 0
        ToolBarAndHintsTests.StartInterface()
        Dim moved = TestWorld.AddBody(1, 1, New V(10000, 0, 0))
        Dim tab = Selected(TestWorld.AddBody(1, 1, New V(0, 0, 0)), moved)
        ToolBarAndHintsTests.Click(tab.Section3.Controls.OfType(Of PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM)().Single().Controls(1))
        Assert.Equal(10, G.GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.HFPMHEPJBOLLPBLNMBELICBEBJJIOPJKMHMK)
        moved.Position = New V(10010, 0, 0)
        G.GIFMKLCMDNOHGICGFGMKHFJCAAJGGCLKENFJ.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.True(moved.Velocity.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM < 0)
    End Sub

    ' Two bodies selected (masses 2 and 3, 4 apart): the system section's potential energy is -G * 2 * 3 / 4, the pair
    ' counted once.
    <Fact> Public Sub SystemSectionShowsThePairsPotentialEnergy()
        ToolBarAndHintsTests.StartInterface()
        Dim tab = Selected(TestWorld.AddBody(2, 1, New V(0, 0, 0)), TestWorld.AddBody(3, 1, New V(4, 0, 0)))
        ToolBarAndHintsTests.Frame(900, 900)
        Dim expected = G.MKJBNJCAFJFAFBFLMEAAIACNIAEMDOMKPKCD(-G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * 2 * 3 / 4)
        Assert.Equal(expected, CType(tab.Section3.pEnergy.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox).Text)
    End Sub
End Class
