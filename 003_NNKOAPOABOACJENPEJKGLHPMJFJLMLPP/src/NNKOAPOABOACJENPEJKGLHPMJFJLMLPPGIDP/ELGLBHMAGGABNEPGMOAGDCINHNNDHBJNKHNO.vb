' Parts of the side panels written from their owners' calls: the browser page view (ELGLBHMA…, a
' scrolling panel), the status label (PBDNNLDM…), the hover/click area (HCLEIAKD…), the pair of panel
' buttons (BCHMEPED…) and two plain frames (MHAACHIO…, GKIPBKMM…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' The scrolling page view of the browser panel.
    Public Class ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO
        Inherits LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA
    End Class

    ' A one-line status label, shown only while it has text.
    Public Class PBDNNLDMAJOGKJHEDHJBNOAHCKKGKHBOPPDH
        Inherits Squid.Label

        Public Sub IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(ByVal value As String)
            Text = value
        End Sub

        Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
            Visible = Text <> ""
        End Sub
    End Class

    ' An area that reports the pointer entering, leaving, pressing and clicking, with a hover hint.
    Public Class HCLEIAKDHIDAMNGNOLICABMGLFKNMMJFPABF
        Inherits Squid.Frame

        Public Event NEKEGLKBNLJIDHOEJCFELGMNAHIEPKDPHEJF(ByVal sender As Squid.Control)
        Public Event MGDPDGACHDGAPIPNMEHOGLOPLEINODMANCLH(ByVal sender As Squid.Control)
        Public Event CONKLFIKHEFPOOMKBKMDHJOCGPPPKMIEOCJM(ByVal sender As Squid.Control)
        Public Event FDDJLAEIDBCCNAKMGINCCDLAIABBIIBHFJHM(ByVal sender As Squid.Control)

        Public Sub New()
            AddHandler OnMouseClick, Sub(c) RaiseEvent NEKEGLKBNLJIDHOEJCFELGMNAHIEPKDPHEJF(c)
            AddHandler OnMouseEnter, Sub(c) RaiseEvent MGDPDGACHDGAPIPNMEHOGLOPLEINODMANCLH(c)
            AddHandler OnMouseLeave, Sub(c) RaiseEvent CONKLFIKHEFPOOMKBKMDHJOCGPPPKMIEOCJM(c)
            AddHandler OnMouseDown, Sub(c) RaiseEvent FDDJLAEIDBCCNAKMGINCCDLAIABBIIBHFJHM(c)
        End Sub

        Public Sub BGCHLFODAJMKNMIBHBFPOPIFEPCJFMALOBCP(ByVal hint As String, Optional ByVal secondaryHint As String = "")
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.AddHint(Me, hint, secondaryHint)
        End Sub
    End Class

    ' The two buttons of a side panel's edge (first and second), hit-tested by the manager.
    Partial Public Class BCHMEPEDDAOHAJJLCGINEBCNNBIHNINCKNEH
        Inherits Squid.Frame

        Private ReadOnly first As New GuiButton
        Private ReadOnly second As New GuiButton

        Public Sub New()
            first.Size = New Squid.Point(20, 20)
            second.Size = New Squid.Point(20, 20)
            second.Position = New Squid.Point(0, 20)
            Controls.Add(first)
            Controls.Add(second)
        End Sub

        Public Function KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI() As Squid.Control
            Return first
        End Function

        Public Function BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM() As Squid.Control
            Return second
        End Function
    End Class

    Public Class MHAACHIOKAPKFDHNEBIPDFOBCOMBMAEJJEDF
        Inherits Squid.Frame
    End Class

    Public Class GKIPBKMMKHNIEJJFKHFPNJANDIMJILGMICIF
        Inherits Squid.Frame
    End Class
End Namespace
