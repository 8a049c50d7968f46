Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' Issue 6, job 7: the frame step's input step, and the held-key commands of the command module (KENCAKNP…,
' reached by name) for gravity, time ratio and time step, and the draw-mode ring. Each held step scales its
' value by the program's frame factor, which for a slow frame (0.03 s or more) is capped at three times the
' per-step rate.
<Collection("Program globals")>
Public Class ViewJobs2Tests
    Public Sub New()
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance = New FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN With {.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL = Nothing}
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL = New IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI(0) {}
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        ' A slow frame: the clock is read twice 40 ms apart.
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
        Threading.Thread.Sleep(40)
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
    End Sub

    Private Shared Sub Command(name As String)
        GetType(G).Assembly.GetType("NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC").GetMethod(name).Invoke(Nothing, Nothing)
    End Sub

    ' Job 7, the frame step's input step: while the menu screen is open the keyboard belongs to the menu (the
    ' input manager's menu capture is set each frame).
    <Fact> Public Sub FrameStepGivesTheKeysToTheOpenMenu()
        Dim input As New InputManager With {.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA = New InputManager.BECOBCKIKLFHGIKPOMOGAAPNJDJJNMLIPBOP,
            .ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC = New InputManager.DPCBDIGOLFNKMFPCFBIIMFMNEBPIEIHIMGOP}
        G.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK = input
        G.ABOHMKMEFAAGFLHMCGICPCMMKPKAEPHJALCP.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.BGOHJGHNIAIOOFHMBGMELLKIIKIFFENAIKAC()
        Assert.False(input.EJDLDCKAGIIILJOPMKKCDNBAMBHOIGCIBMKJ)
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PEGODBEOBEIAOIEMONLAKECDDKHHBAJOMFNB(True)
        BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA.BGOHJGHNIAIOOFHMBGMELLKIIKIFFENAIKAC()
        Assert.True(input.EJDLDCKAGIIILJOPMKKCDNBAMBHOIGCIBMKJ)
    End Sub

    ' Gravity up and down by one slow frame; a gravity of zero first takes the program's starting constant.
    <Theory>
    <InlineData("GACDEIGKEIIDAJJLGLFBGHEONKCPDKLJEJMI", 1.0, 1.24)>
    <InlineData("DDKIOHLONFBLDMBGOPPFBABCKAEAMEHGMGCL", 1.0, 0.76)>
    <InlineData("GACDEIGKEIIDAJJLGLFBGHEONKCPDKLJEJMI", 0.0, 398594343996.0 * 1.24)>
    Public Sub GravityKeysScaleTheGravity(command As String, start As Double, expected As Double)
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = start
        Me.Command(command)
        Assert.Equal(1.0, G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG / expected, 5)
    End Sub

    ' The time-ratio keys scale the ratio and switch to real-time mode; the time-step keys scale the fixed
    ' step and leave real-time mode.
    <Theory>
    <InlineData("PNHEENCEFGPLLBEGPMBGLBCPEGJJIGDOBLNJ", True, 1.24)>
    <InlineData("PIMBDMOIONPDEGDPKFOLFGBJAFHDCPGAHLHG", True, 0.76)>
    <InlineData("IEOCDEHEEMCLOLGDLMLBGOJCJHPJNAJNOCDP", False, 1.24)>
    <InlineData("NMFPDCPLIOCMGDHAJEKMMEIOCCDNHAJBMLGM", False, 0.76)>
    Public Sub TimeKeysScaleTheirValueAndSetTheMode(command As String, realTime As Boolean, factor As Double)
        Dim flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH, clock = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        flags.DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG = 3600
        flags.HDIIGJIDDCBNPDPCAFAHKLCPJAHBEPLAHKNC = Not realTime
        clock.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(2)
        Me.Command(command)
        Assert.Equal(realTime, flags.HDIIGJIDDCBNPDPCAFAHKLCPJAHBEPLAHKNC)
        Assert.False(flags.PHILCFMPEKFECAKEMFHILKPMLAOGJKIIBDNC)
        If realTime Then
            Assert.Equal(3600 * factor, flags.DFDBBFLPEIDOKKGEAHMGGMPLFPBOKONKMONG, 2)
        Else
            Assert.Equal(2 * factor, clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH(), 5)
        End If
    End Sub

    ' The draw-mode ring: forward 1, 0, 2, 3, 4, 5, 6, 1 and backward the same way round.
    <Theory>
    <InlineData(2, 3)>
    <InlineData(5, 6)>
    <InlineData(6, 1)>
    <InlineData(0, 2)>
    Public Sub DrawModeRingStepsBothWays(before As Integer, after As Integer)
        Dim flags = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        flags.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB = before
        Command("FHJLLOCAPOJONODFGDJAKPFDPHFLJNNEAPPF")
        Assert.Equal(after, flags.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB)
        Command("BLGEMCEJEGFANEGNLDLCLINOLJBHLNLHJNPP")
        Assert.Equal(before, flags.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB)
    End Sub
End Class
