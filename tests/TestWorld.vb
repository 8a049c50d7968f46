Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The globals the start makes for a world, which the simulation and view tests start from: the log, the scene (each
' new body gets its mesh there), maths, the main module's frame objects and the start's camera, the interface root for status
' lines, the impact and dust lists, the settings, the world (with its clock step when one is given), no bodies and a
' fresh, switched-on simulation.
Friend Module TestWorld
    ' The globals the start makes first (Splash.Start): the log, the frame clock and the global state.
    Friend Sub StartGlobals()
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
    End Sub

    Friend Function NewWorld(Optional timeStep As Double? = Nothing) As NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        If G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG Is Nothing Then G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        G.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA = New MTV3D65.TVScene
        G.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = New MTV3D65.TVMathLibrary
        G.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI = New MTV3D65.TVMesh(0) {}
        G.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF = New PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
        G.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD = New KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
        UniverseSandbox.Startup.SetUpCamera()
        G.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ = New MTV3D65.TVGlobals
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK = New HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance = New FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        G.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL = New IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI(0) {}
        G.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND = New DustGroup(0) {}
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ResetPhysics()
        ' The simulation tests reckon with a unit gravity factor (the program starts at the gravity box's 1, BIG_G).
        G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = 1
        If timeStep.HasValue Then G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(timeStep.Value)
        Return G.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
    End Function

    ' A body added to the world as the world's add does.
    Friend Function AddBody(mass As Double, radius As Double, position As VectorMath.DVector3, Optional velocity As VectorMath.DVector3 = Nothing) As Body
        Dim i = G.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
        Dim b = G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
        b.Mass = mass
        b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = radius
        b.Position = position
        b.Velocity = velocity
        Return b
    End Function

    ' The simulation saved to a new .ubox, then (after between, if given) opened again through the program's load
    ' path; the file is removed after. True when it loads.
    Friend Function SaveAndLoad(Optional between As Action = Nothing) As Boolean
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".ubox")
        ZipHelpers.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        If between IsNot Nothing Then between()
        Try
            Return SimulationFile.LoadSimulation(path)
        Finally
            IO.File.Delete(path)
        End Try
    End Function
End Module
