' The browser panel's title bar under the names its owner (MKNNOBDP…) uses: its buttons, the
' home/page button switches and its button events; the buttons are made here.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class FNKMKJOKEBKHJDHCPINOFFNDINLGLKNILGPC
        Public Event AHOMGCKBNMMFNLIDDGOOMPDBPDFLNCOIIPGF()
        Public Event ALJIJAOMDCBCBMBGPBEHDHIDLICGEEAPNEOG()
        Public Event BFPJPADIOHCIJDICMAIGEABNCHKDAGFLACOG()
        Public Event JNMOKJNGDGHADMFPEPBOAALKKLOEANKEEKNK()
        Public Event DGLEALPAMBADOAFBPDADPKPIAMMFLGIGCJNB()
        Public Event IGCMAMOAPILDFGHKCBEOAGOCLHOFLLCNNMMJ()

        ' Buttons 20 pixels wide from the left: back, forward, home, reload, open outside, close.
        Public Sub New()
            cmdPrev = New GuiButton
            cmdNext = New GuiButton
            cmdHome = New GuiButton
            cmdReload = New GuiButton
            cmdOpenInExternal = New GuiButton
            cmdClose = New GuiButton
            txtTitle = New Squid.Label
            Dim x = 0
            For Each b In {cmdPrev, cmdNext, cmdHome, cmdReload, cmdOpenInExternal, cmdClose}
                b.Size = New Squid.Point(20, 20)
                b.Position = New Squid.Point(x, 0)
                Controls.Add(b)
                x += 20
            Next
        End Sub

        Public ReadOnly Property NIIHNAMOJCAIKMBFKCACLHPOKADIJICLDGFK As GuiButton
            Get
                Return cmdPrev
            End Get
        End Property

        Public ReadOnly Property KIBMKGHADGIGNHFIIDONJDONGHDBNJIPHMPO As GuiButton
            Get
                Return cmdPrev
            End Get
        End Property

        Public ReadOnly Property EOALFOIAGDOKMFBAOOBHMLEKEOPGMNGHBFGP As GuiButton
            Get
                Return cmdNext
            End Get
        End Property

        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            ApplyTexts()
        End Sub

        ' Home button off / on (off on the home page itself).
        Public Sub FLPOCPFOGGOANMEDPKHBJOIOKCNECLCHNJLC()
            cmdHome.Enabled = False
            cmdHome.Visible = False
        End Sub

        Public Sub KPNKBCGBHEFJJAHPILLDEGLICCGEOLFLJMHL()
            cmdHome.Enabled = True
            cmdHome.Visible = True
        End Sub

        ' Page buttons (reload, open outside) on for web pages, off otherwise.
        Public Sub ECJIBBKJHANJKKGCHGLMCKGJBLFMNIDKNHFB()
            cmdHome.Visible = True
            cmdReload.Visible = True
            cmdOpenInExternal.Visible = True
        End Sub

        Public Sub ECIANDHHNHBONOBCFCMABBBEADMGLJDLCOGJ()
            cmdReload.Visible = False
            cmdOpenInExternal.Visible = False
        End Sub

        Private Sub OnClose() Handles Me.Close
            RaiseEvent AHOMGCKBNMMFNLIDDGOOMPDBPDFLNCOIIPGF()
        End Sub

        Private Sub OnHome() Handles Me.GoHome
            RaiseEvent ALJIJAOMDCBCBMBGPBEHDHIDLICGEEAPNEOG()
        End Sub

        Private Sub OnNext() Handles Me.NextPage
            RaiseEvent BFPJPADIOHCIJDICMAIGEABNCHKDAGFLACOG()
        End Sub

        Private Sub OnPrevious() Handles Me.PreviousPage
            RaiseEvent JNMOKJNGDGHADMFPEPBOAALKKLOEANKEEKNK()
        End Sub

        Private Sub OnReload() Handles Me.ReloadPage
            RaiseEvent DGLEALPAMBADOAFBPDADPKPIAMMFLGIGCJNB()
        End Sub

        Private Sub OnExternal() Handles Me.OpenInExternal
            RaiseEvent IGCMAMOAPILDFGHKCBEOAGOCLHOFLLCNNMMJ()
        End Sub
    End Class
End Namespace
