Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The tutorial web frame, the tutorial pointer and Find, on the interface the start shows.
<Collection("Program globals")>
Public Class WebAndSearchTests
    Implements IDisposable
    Private ReadOnly Flags As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = Flags
        G.JNOOBGMEOPJDFFMMJAKMOCPEMCKEGBNBAIPC = New IHJDHMFPJEEGADNNMJEKCIJLJDHOEJGAEAFB
    End Sub

    ' A tutorial page handed to the tour panel (as a help page's tutorial link is handed over; pages load nothing
    ' here) opens in the tutorial web frame, which fades in, reads the tutorial's details from the data folder and
    ' plays its start script: a named one is the intro, the discovery tutorial's the tours (told by a first caption).
    <Theory>
    <InlineData("intro", 85718)>
    <InlineData("disc_discovery", 55610)>
    Public Sub TutorialPageOpensTheWebFrameAndRunsItsStartScript(script As String, caption As Integer)
        ToolBarAndHintsTests.StartInterface()
        ' The render pipeline and the camera-path manager, as the start makes and sets them up.
        G.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA = New FrameRenderer
        G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP = New CameraScript
        G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        Dim file = UniverseSandbox.AppPaths.DataFolder() & "tour-test.xml"
        IO.Directory.CreateDirectory(UniverseSandbox.AppPaths.DataFolder())
        IO.File.WriteAllText(file, "<tutorials><tutorial id=""tour-test"" name=""Tour"" startscript=""" & script & """/></tutorials>")
        Try
            Dim ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
            ui.UIClsInstance.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.BKAFOOOBHBPOEHCPKFLPAFOMKNABGDLJPOLK("tour-test.xml")
            For i = 1 To 30 : ToolBarAndHintsTests.Frame(900, 900) : Next
            Assert.True(ui.TutorialFrame.Visible)
            Assert.Equal("Tour", Globals.Interface.TutorialPanel.Name)
            Assert.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(caption), G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.KBOEFIICNJLKFOGIFELIPCNCBIDNLOLIICKN.Entries.Values)
            Assert.True(G.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.BEMEEJPJOMMEDBCMJOGFMNMHGJNJCDMBDCNC)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    ' The tutorial pointer the interface start made follows the tour: a tutorial's command (the web frame's
    ' tutorial panel passes it on) shows the tour panel's next button, and the pointer's step to that button puts
    ' the pointer on the button's centre, where the frames keep it.
    <Fact> Public Sub TutorialPointerFollowsATourCommand()
        ToolBarAndHintsTests.StartInterface()
        Dim ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
        Dim nextButton = ui.UIClsInstance.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.FOOOKJEONDNPOBPAGLEFEEOHMOEKOEJFFIOF()
        Globals.Interface.TutorialPanel.RunCommand(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(156608))
        Assert.True(nextButton.Visible)
        ui.TutorialPointer.RunAction(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(156878))
        ToolBarAndHintsTests.Frame(900, 900)
        ' A new step hands the pointer over to its second tab.
        Dim tab = ui.UIClsInstance.Controls.OfType(Of APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC)().Last()
        Assert.True(ui.TutorialPointer.IsActive)
        Assert.Equal(CInt(nextButton.Size.x / 2 + nextButton.Location.x), tab.Position.x + tab.Size.x \ 2)
        Assert.Equal(CInt(nextButton.Size.y / 2 + nextButton.Location.y), tab.Position.y + tab.Size.y \ 2)
    End Sub

    ' The tool bar's Find fades in the find window with its name box focused; a part of a body's name typed
    ' there (taken when the box loses the focus, here by a click on the empty scene) turns the camera to that body.
    <Fact> Public Sub FindShowsTheSearchBoxAndFindsABodyByName()
        ToolBarAndHintsTests.StartInterface()
        Dim root = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance
        TestWorld.AddBody(1, 1, New VectorMath.DVector3(0, 0, 0)).Name = "Ceres"
        Dim vesta = TestWorld.AddBody(1, 1, New VectorMath.DVector3(10, 0, 0))
        vesta.Name = "Vesta"
        ToolBarAndHintsTests.Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdFind)
        For i = 1 To 30 : ToolBarAndHintsTests.Frame(900, 900) : Next
        Dim find = root.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.KCGOAHLJPKBGNDKKGCHHDFAJKAKLEHLIDBNM
        Assert.True(find.Visible)
        Dim box = CType(find.IBBMFIBDKMJJAIJOCOIFBAHFDGJGBMMNPHFO(), Squid.TextBox)
        Assert.True(box.IsFocused)
        box.Text = "VEST"
        ToolBarAndHintsTests.Click(root)
        Assert.Equal(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, vesta), G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG())
    End Sub
End Class
