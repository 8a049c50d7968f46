' The value controls' pop-up list, jog arrows, lock and caption under the names their callers use
' (the readable members are in IJDEKDDG….vb): entries are added and cleared, the list opened and
' closed, the lock (the bookmark state beside the control) set, cleared and read; shown, and
' helper controls placed in the parent.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA
        Public Sub BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(ByVal a As String)
            ShowPopupText(a)
        End Sub

        Public Sub BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(ByVal a As String, ByVal b As String)
            ShowPopupText(a, b)
        End Sub

        Public Sub BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(ByVal a As String, ByVal b As String, ByVal c As String)
            ShowPopupText(a, b, c)
        End Sub

        Public Sub MPKGAPKBBHKOPDJHBPJEDPHFGKODNELGEFLD()
            UpdatePopup()
        End Sub

        Public Sub JPIBJFGKEOOPJAMMMONNBLCAMOHENCAIEPKE(ByVal a As Squid.Control, ByVal b As Boolean, Optional ByVal value As String = "")
            OpenPopup(a, b, value)
        End Sub

        Public Sub DFGODJIPDEHGCDOGKHBBHADAEGNFELEEFBML()
            ClosePopup()
        End Sub

        ' The pop-up list itself (created by the first entry added).
        Public Function AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF() As JLCGCGOEIEKCDLAFCFHDLOKPIIBJNJINEHLK
            Return _popup
        End Function

        Public Function PMNIDGNBCOOBLBPKHCHOEHAEJKKGPFFDLNKH(ByVal c As Squid.Control) As Boolean
            Return PopupContains(c)
        End Function

        Public Sub MGJDCHGCCDKNPDMFMDFFBPFPFMGALLCOKLGF(ByVal container As Squid.Control)
            ShowArrows(container)
        End Sub

        Public Sub EECDCCNMBOFLBHMNAFDEOALLBPLLAPCLPFLH()
            RemoveArrows()
        End Sub

        ' The arrows shown while the value is edited; Nothing before ShowArrows and after RemoveArrows.
        Public Function HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB() As HEBHHKABALHCKOAEOIKANPDADNGLLNNHIHGL
            Return _Arrows
        End Function

        Public Function KAEABBLBFNKCBMOOJNNNEKCBHPHPLNCLNPDE() As Boolean
            Return _Doit
        End Function

        Public Sub NPGDNOIGAJLPBFHKPLHIOIOEOCFMPHJPEDBJ()
            If _debuggerControl Is Nothing Then _Doit = True Else DebuggerControlOn()
        End Sub

        Public Sub EMLEMKBGGNPKOFNMBBOFKBABLMGNOFLLADOF()
            If _debuggerControl Is Nothing Then _Doit = False Else DebuggerControlOff()
        End Sub

        Public Sub HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL(ByVal caption As String)
            SetNameLabel(caption)
        End Sub

        Public Function BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() As Boolean
            Return Visible
        End Function

        ' A helper control (the slider's number box) goes into this control's parent.
        Public Sub GLJNOFFHGHOCCOCMPIDGKDFDLEPCFADONPLE(ByVal c As Squid.Control)
            AddToParent(c)
        End Sub
    End Class
End Namespace
