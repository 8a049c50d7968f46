' The web-page panel as the guided tour drives it: its next and close buttons, a step forward,
' back to the home page, and a page opened by address (a tutorial page: it opens in the tutorial web frame).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MKNNOBDPOMOMFDIOBAJODEHACJAEEEDJBDNB
        Public Function FOOOKJEONDNPOBPAGLEFEEOHMOEKOEJFFIOF() As Squid.Control
            Return BrowserCtrls.cmdNext
        End Function

        Public Function KJPMCGBOJMAEMNNGIGOJGGNIBNCBGBBNALEL() As Squid.Control
            Return BrowserCtrls.cmdClose
        End Function

        Public Sub OGPELBMEOEJGAMPODMKILNLIPOGCKOEFGJCJ()
            NHIIMBMFGPEOMHKAPDLDPDLAMLABEBIKEOIO()
        End Sub

        Public Sub LDPHEDJIAJMFMHNFGOPMDJLGPCAFBNOGOLJP()
            COMAJGDLODEDODOLKAOKHMPJHEPABDECCPHL()
        End Sub

        Public Sub BKAFOOOBHBPOEHCPKFLPAFOMKNABGDLJPOLK(ByVal address As String)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.TutorialFrame.Open(address)
        End Sub
    End Class
End Namespace
