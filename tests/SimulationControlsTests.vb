Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports Body = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

' Time, gravity, trails and bodies from where the user triggers them: the time bar's handlers and the
' commands they call (KENCAKNP…, a module of the program reached here by name), the frame step
' that reads what they set, trails, the add-body button and the object panel's totals.
<Collection("Program globals")>
Public Class SimulationControlsTests
    ' The start's globals as FrameTickTests makes them, with a fresh clock.
    Private Shared Function Sim(timeStep As Double) As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB = New PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        NewWorld(timeStep)
        Return G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
    End Function

    Private Shared Function Add(mass As Double, position As V, velocity As V) As Body
        Return AddBody(mass, 0.01, position, velocity)
    End Function

    ' A command of the program's command module, as a time bar or HUD handler calls it.
    Private Shared Sub Command(name As String, ParamArray args As Object())
        GetType(G).Assembly.GetType("NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC").GetMethod(name).Invoke(Nothing, If(args.Length = 0, Nothing, args))
    End Sub

    Private Shared ReadOnly Property Clock As SimulationClock
        Get
            Return G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        End Get
    End Property

    ' Time bar: play/pause holds the simulated clock, a single step lets one frame through
    ' while paused, play lets time run again and reset time goes back to the start date.
    <Fact> Public Sub PlayPauseStepAndResetDriveTheClock()
        Sim(10)
        Dim world = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH, flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        Command("LGKLNHDDNBELKJMJPLLNELKEBNIDPGAOCJED")
        Assert.True(world.NFGIAEICIHGJHCMPIPHPLDKJDGGADEKLIIJL())
        world.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        Assert.Equal(0.0, Clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
        flags.JHEBBEPIPEKABFJCKBHHIBBDGNLHLFOPCACN = True
        world.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        Assert.Equal(10.0, Clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
        flags.JHEBBEPIPEKABFJCKBHHIBBDGNLHLFOPCACN = False
        Command("LGKLNHDDNBELKJMJPLLNELKEBNIDPGAOCJED")
        Assert.False(flags.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG)
        world.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        Assert.Equal(20.0, Clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
        Clock.PLOCEDLHGFMLCDOLLHOMECCEMGGNHADJODDP()
        Assert.Equal(0.0, Clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN())
    End Sub

    ' Real-time setting: in real-time mode the frame step derives the time step from the
    ' ratio (simulated seconds per real second) and the frame rate; in fixed-step mode it reports
    ' the ratio that the step gives.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub RealTimeRatioAndTimeStepFollowEachOther(realTime As Boolean)
        Dim s = Sim(2)
        Dim flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        flags.DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG = 3600
        Command(If(realTime, "COEPLFDFNNFHLINENCIMJKGLMHBEJKKHMHKH", "OABJIGEFNFMDIBEEHDDDHKLAKFJINJPKCPDD"))
        Assert.Equal(realTime, flags.HDIIGJIDDCBNPDPCAFAHKLCPJAHBEPLAHKNC)
        s.PCJPBGBCMJNDJOFILIENGKJMPBIBHDNIILIK()
        Dim fps = G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.CDDMKEPIOKEAJGFLODCPKCLLIDPFMNAHJFPH()
        If realTime Then
            Assert.Equal(3600 / fps, Clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), 6)
        Else
            Assert.Equal(2.0, Clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH())
            Assert.Equal(2 * fps, flags.DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG, 6)
        End If
    End Sub

    ' Gravity setting: the value the gravity box stores is the one the frame step pulls
    ' with; a negative value (the box's sign-flip entry) pushes instead.
    <Theory>
    <InlineData(1.0)>
    <InlineData(4.0)>
    <InlineData(-1.0)>
    Public Sub FrameStepPullsWithTheGravitySetting(gravity As Double)
        Dim s = Sim(0.001)
        s.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = gravity
        Add(1, New V(0, 0, 0), New V(0, 0, 0))
        Dim moon = Add(0, New V(1, 0, 0), New V(0, 0, 0))
        s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
        s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
        Assert.Equal(-gravity * 0.001, moon.Velocity.X, 6)
    End Sub

    ' Trails: a body's trail records where it went while time runs; saved with the
    ' simulation (the "trails" XML) and loaded back, the trail is attached to the body again and
    ' plays back the same points in the same order.
    <Fact> Public Sub TrailIsRecordedSavedAndPlayedBack()
        Dim s = Sim(0.05)
        Add(1, New V(0, 0, 0), New V(0, 0, 0))
        Dim moon = Add(0, New V(1, 0, 0), New V(0, 0, 1))
        moon.LHNAAKABJCFPOLLFELEOIPAHDEPIBHCLCOPA = "moon"
        moon.BMINMAFIMNJCLOLELFMMDHAGEIDPMBBOKODB()
        Dim world = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH
        ' The star glow billboards the body's render pass moves (nothing in the start makes them yet; reported).
        G.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        G.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO = New MTV3D65.TVTextureFactory
        For n = 1 To 40
            G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(False)
            s.ELBCLPJCIOHPOMLNLHJEMNBINHNGEHOGHNEH()
            s.CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
            s.CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE()
            world.EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        Next
        Dim trail = world.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Single()
        Dim recorded = trail.BDKAIKIOKGLPLHIFPLAEDCPADMBAAOLAHOGF
        Assert.InRange(recorded.Length, 3, 40)
        ' Newest first, back to the start of the orbit.
        Assert.InRange(recorded.Last().HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.X, 0.95, 1.0)
        Dim times = recorded.Select(Function(p) p.NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL).ToArray()
        Assert.Equal(times.OrderByDescending(Function(t) t), times)
        Assert.Equal(moon.Position.Z, recorded.First().HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.Z, 9)
        Dim xs As New Xml.Serialization.XmlSerializer(GetType(TrailList))
        Dim text As New IO.StringWriter
        xs.Serialize(text, world.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE)
        moon.CKLAAOPECKNDJDDKKHMHPGMDHDIJIJDMHDDC()
        Dim loaded = DirectCast(xs.Deserialize(New IO.StringReader(text.ToString())), TrailList)
        Dim back = loaded.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Single()
        Assert.Equal("moon", back.BKNIGNKBAOPLLEKOJNJJFBBLGBKJBGLCKBHI)
        Dim played = back.BDKAIKIOKGLPLHIFPLAEDCPADMBAAOLAHOGF
        Assert.Equal(recorded.Select(Function(p) p.NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL), played.Select(Function(p) p.NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL))
        For n = 0 To played.Length - 1
            Assert.Equal(recorded(n).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.Z, played(n).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.Z, 5)
        Next
    End Sub

    ' The add-body HUD's create button: a body is made from the HUD's description (name,
    ' mass, radius, density) and becomes a planet; a second click within half a second adds none.
    <Fact> Public Sub CreateButtonAddsTheDescribedBodyOnce()
        Sim(1)
        Dim flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        Dim d = flags.AABLPPMPEGMPECMDCMJGJKNJDBBNOIAMEGOE
        d.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH = "rock"
        d.IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = 2
        d.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = 3000
        d.KJBNANEDANEBJHMFJNKGNDIFFLDDPPAJBEOF = 5.5
        flags.AABLPPMPEGMPECMDCMJGJKNJDBBNOIAMEGOE = d
        Command("EBGBEKCOKLFMBBFLBJLGOPKAKCNILJIINCBA", True)
        Command("EBGBEKCOKLFMBBFLBJLGOPKAKCNILJIINCBA", True)
        Assert.Equal(1, G.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM())
        Dim b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1)
        Assert.Equal("rock", b.Name)
        Assert.Equal(2.0, b.Mass)
        Assert.Equal(3000.0, b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)
        Assert.Equal(5.5, b.Density)
        Assert.Equal(Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET, b.Type)
    End Sub

    ' System totals of the selection as the object panel reads them (mass, momentum, kinetic
    ' energy, centre of mass) and its "balance" button, which removes the common motion.
    <Fact> Public Sub SelectionTotalsAndBalance()
        Dim s = Sim(1)
        Add(1, New V(0, 0, 0), New V(1, 0, 0))
        Add(3, New V(4, 0, 0), New V(-1, 0, 0))
        Dim sel = {1, 2}
        Dim p = s.MJPAFMOCPJJDDJJNDHEHHBFCLMNGFJEEDEIM(sel)
        Dim unit = p.X / -2
        Assert.Equal(4.0, s.DPOPIIOJECPFNPNHHJIDJJCPFAMKFONJCJEP(sel))
        Assert.Equal(2.0 * unit, s.PKJBLKEEFOKFAAAACILLPEFELNMPNIHJPMIL(sel), 6)
        Assert.Equal(3.0, s.MEMIEALANGIGMNGKMGLIIKDPBFHGFDEPLLDH(sel).X, 9)
        Assert.Equal(-0.5, s.IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(sel).X, 9)
        s.IJHEFAKKMCEKIBFJLMFCOFIBNGAGJHIPPNBB(sel)
        Assert.Equal(0.0, s.MJPAFMOCPJJDDJJNDHEHHBFCLMNGFJEEDEIM(sel).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI(), 9)
        Assert.Equal(1.5, G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1).Velocity.X, 9)
    End Sub
End Class
