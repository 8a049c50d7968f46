Imports MTV3D65
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Masses shown on the panels, texture files found in the program's folders, the draw loop's
' frame clock, star colours. Unit names are hidden texts, so each case uses the lookup's own text for its key.
Public Class DisplayHelpersTests
    ' Masses (in Earth masses) as the object panel shows them: each range in its own unit, a name in the plural
    ' except at exactly one of it, the sign in front.
    <Theory>
    <InlineData(1.6740324092674436E-20, 100000.0, 48320, 0)>
    <InlineData(0.00001, 0.59736, 48330, 0)>
    <InlineData(0.012302464175706443, 1.0, 48352, 0)>
    <InlineData(0.024604928351412886, 2.0, 48352, 48366)>
    <InlineData(1.0, 1.0, 48372, 0)>
    <InlineData(-5.0, 5.0, 48388, 0)>
    <InlineData(635.6635864470336, 2.0, 48406, 48426)>
    <InlineData(332981.7865273872, 1.0, 48432, 0)>
    Public Sub MassShownInItsUnit(earthMasses As Double, shown As Double, unitKey As Integer, pluralKey As Integer)
        Dim expected = If(earthMasses < 0, T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48306), "") & G.KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(shown, 3) &
            T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(unitKey) & If(pluralKey = 0, "", T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(pluralKey))
        Assert.Equal(expected, G.FFBCGOKKCFMBFOLANGAILFCIBJAFBMPNNOMH(earthMasses, 3))
    End Sub

    ' A body's texture is looked for by name in the content and user folders, as given and then with each image
    ' extension. The user folder stays where it is once the content folder itself has been asked for (that call
    ' wiped the folder prefix the first search found: mended). In a fresh domain, as the search runs once a run.
    <Fact> Public Sub TextureFileIsFoundInTheUserFolder()
        Dim d = AppDomain.CreateDomain("paths", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            d.DoCallBack(AddressOf FindTextureInAFreshRun)
            Dim r = CType(d.GetData("found"), String())
            Assert.Equal(r(0), r(1))
            Assert.Equal("", r(2))
        Finally
            AppDomain.Unload(d)
        End Try
    End Sub

    ' The file the user folder holds, where the lookup found it, and what a missing name gives.
    Private Shared Sub FindTextureInAFreshRun()
        Dim name = "tex" & Guid.NewGuid().ToString("N"), file = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util.GetUserDataPath() & name & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(98314)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, "")
        Try
            AppDomain.CurrentDomain.SetData("found", {file, G.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK(name, False),
                                                      G.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.HLAKEEGEHHCIBGEOONIGACBEABPNNPEIKDLK("missing" & name, False)})
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    ' Each pass of the draw loop ticks the program's frame clock: one more frame, its measured time added to the
    ' running time and, while no camera fade holds time, to the simulated time; the reset before the loop restarts
    ' the frame count only.
    <Fact> Public Sub DrawLoopTicksTheFrameClock()
        Dim saved = (G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG, G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF)
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF = New PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        Try
            Dim clock = G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
            Universe_Sandbox.Perf.Update(0)
            Threading.Thread.Sleep(30)
            Universe_Sandbox.Perf.Update(0)
            Assert.Equal(2, clock.FrameCount)
            Assert.InRange(clock.Elapsed, 0.025F, 5.0F)
            Assert.InRange(clock.KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC(), clock.Elapsed, 5.0)
            Assert.Equal(clock.KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC(), clock.GIEDNEPNOBFLPAGLPPPNJLMEFKLDDPNLICMC(), 9)
            Universe_Sandbox.Perf.Reset()
            Assert.Equal(0, clock.FrameCount)
            Assert.InRange(clock.KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC(), clock.Elapsed, 5.0)
        Finally
            G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = saved.Item1 : G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF = saved.Item2
        End Try
    End Sub

    ' A star's colour from its colour index: fixed blue-white below -0.4, fixed orange-red from 2 on, and between
    ' two key colours inside each band (hue and saturation as fractions).
    <Theory>
    <InlineData(-2.0F, 0.62777776F, 0.39F)>
    <InlineData(0.625F, 0.08611111F, 0.1F)>
    <InlineData(1.95F, 0.069444448F, 0.93F)>
    <InlineData(3.0F, 0.05277778F, 1.0F)>
    Public Sub StarColourFollowsItsColourIndex(index As Single, hue As Single, saturation As Single)
        Dim hsv = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.JJBKLBNDOBJHOMJKKDLLAKMCFIJIADCCJNAN(0, index))
        Assert.Equal(hue, hsv.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, 4)
        Assert.Equal(saturation, hsv.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 4)
        Assert.Equal(1.0F, hsv.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 4)
    End Sub
End Class
