' The interface manager's calls from the scene start (BJKEAMIJ….SceneLoad: the start dialog closes before the load, the
' cursor state returns to normal after it) and from the updater (EGOCAJCO…: the page refresh), joined to the
' manager's own parts in HELHDBCI….vb; the confirm key (InputHelpers.vb:19, key entries 57 or 28);
' and the render pipeline's two draws (FrameRenderer: the report/tutorial overlay it draws each frame, and the manager's
' Draw in the redraw of a held frame, beside AJLGMPFB… which is DrawUI).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        Public Sub HFPOMGLNEPKCJMDPLNFBGKMBGKNIPGEOACOI()
            CloseDocumentation()
        End Sub

        ' After the start's scene load (whose first page-mode change passes the tool setter None, the Normal tool, which
        ' no click handles), the tool bar's pointer tool is chosen.
        Public Sub BEMKEKLOLELOCAEINCHDDJMKPIKLGKNMLOEA()
            ResetToNormal()
            UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.SelectNormal()
        End Sub

        Public Sub JPDAIOEAGILEFOEMCHNNOOKEBOIOLNICMAPA()
            RefreshPages()
        End Sub

        Public Sub GMCPHNMBAHMIBIIPMLOJECLLBGLLODACJBAD()
            Confirm()
        End Sub

        Public ReadOnly Property DHFMFJHCGCEMCLOKGDAEKIGMKGPPCMBMBJCG As KAOIMOHCDNCHEKJMAJGECHHNJIPIDEIKELON
            Get
                Return BugReportClsInstance
            End Get
        End Property

        Public Sub HNLDMODOFFFLIJLHPKMDGPIOOBOJJHNHNNJD()
            Draw()
        End Sub
    End Class
End Namespace
