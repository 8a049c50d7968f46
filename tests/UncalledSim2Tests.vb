Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN

' Session 5 audit of first-commit methods nothing called (simulation part 2): the jobs joined, run through the program's code.
<Collection("Program globals")>
Public Class UncalledSim2Tests
    Private Shared Function Particles(group As NDDFPMIOPKNEPMHENJIKJEKMECJBBPDGJBIC) As IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ()
        Return CType(GetType(NDDFPMIOPKNEPMHENJIKJEKMECJBBPDGJBIC).GetField("GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(group), IDHAEOBGOOLLFINCDPLLNIFHEBLMPNGMLFBJ())
    End Function

    ' A simulation saved with a ring around a planet loads back with the ring: the dust entry holds the group's
    ' particles, and the load gives the group those particles where they were (before, the entry had no particles
    ' and the load failed on the group).
    <Fact> Public Sub SavedRingLoadsBackWithItsParticles()
        NewWorld(0.01)
        Dim planet = AddBody(1, 0.1, New V(0, 0, 0))
        planet.Type = FKBMGKHIPAELKKKOJEKJHHJJMGCMICOPFIEM.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        Dim groups = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND
        Dim ring = groups.ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG()
        ring.GEMDHDIMNPGIJBOOJHCPDNGLGIADFPMCKDMC(1, "", 2, 3, 20)
        Dim saved = Particles(ring).Select(Function(p) p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO).ToArray()
        Assert.True(SaveAndLoad(AddressOf groups.EHDPOKOBKDOMPEPDLCHKBJFFNJFLJNEPEJMN))
        Assert.Equal(1, groups.PFEAFIEMDEENEHFKMLFJHKOHCNMBHNAHKBEA())
        Assert.Equal(saved, Particles(groups.LGILDNJGMNIMDOGBPBHIOAAGFGDDDLLFKOBK(1)).Select(Function(p) p.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO).ToArray())
    End Sub
    ' A body's trail saved with the simulation follows the body again after the load: the save writes the body's
    ' save-name on the trail and the load gives the read bodies theirs (before, bodies had none, so the trail was
    ' written without one and loaded detached).
    <Fact> Public Sub SavedTrailFollowsItsBodyAfterTheLoad()
        G.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB = New PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New LLCJNCBMJPABPBGKBGOBIIEDDGBFKOCOAKIM
        Dim s = NewWorld(0.05)
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO = New MTV3D65.TVTextureFactory
        Dim earth = AddBody(1, 0.1, New V(1, 0, 0))
        earth.Name = "Earth"
        earth.Type = FKBMGKHIPAELKKKOJEKJHHJJMGCMICOPFIEM.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        earth.BMINMAFIMNJCLOLELFMMDHAGEIDPMBBOKODB()
        For n = 1 To 3
            G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(False)
            s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
            s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
            s.CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE()
            G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        Next
        Assert.True(SaveAndLoad())
        Dim trail = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Single()
        Assert.Equal("Earth", trail.BKNIGNKBAOPLLEKOJNJJFBBLGBKJBGLCKBHI)
    End Sub

    ' A loaded simulation's render scale fits its farthest body (it lands at 5000 render units): before, nothing set
    ' the scale, so every body was drawn at the origin.
    <Fact> Public Sub LoadFitsTheRenderScaleToTheFarthestBody()
        NewWorld(0.01)
        For Each x In {0.0, 2.0E+12}
            AddBody(1, 0.1, New V(x, 0, 0)).Type = FKBMGKHIPAELKKKOJEKJHHJJMGCMICOPFIEM.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        Next
        Assert.True(SaveAndLoad(Sub() G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL = 0))
        Assert.Equal(5000 / 2.0E+12, G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL, 15)
    End Sub
End Class
