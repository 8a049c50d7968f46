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

    ' Job: the tool bar's Find fades in the find window with its name box focused; a part of a body's name typed
    ' there (taken when the box loses the focus, here by a click on the empty scene) turns the camera to that body.
    <Fact> Public Sub FindShowsTheSearchBoxAndFindsABodyByName()
        ViewJobs7Tests.StartInterface()
        Dim root = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance
        TestWorld.AddBody(1, 1, New ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN(0, 0, 0)).Name = "Ceres"
        Dim vesta = TestWorld.AddBody(1, 1, New ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN(10, 0, 0))
        vesta.Name = "Vesta"
        ViewJobs7Tests.Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdFind)
        For i = 1 To 30 : ViewJobs7Tests.Frame(900, 900) : Next
        Dim find = root.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.KCGOAHLJPKBGNDKKGCHHDFAJKAKLEHLIDBNM
        Assert.True(find.Visible)
        Dim box = CType(find.IBBMFIBDKMJJAIJOCOIFBAHFDGJGBMMNPHFO(), Squid.TextBox)
        Assert.True(box.IsFocused)
        box.Text = "VEST"
        ViewJobs7Tests.Click(root)
        Assert.Equal(Array.IndexOf(G.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, vesta), G.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG())
    End Sub
End Class
