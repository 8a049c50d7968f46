Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Class CBKJKDDABHIAFLJGOLJFKAGCIANNKEAMLJNE
    Inherits IDIIPGHGPEFPGKEJMHEPFPNAOFLKGNEKAANI

    Private WithEvents optWindowedMode As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents optDesktopIcon As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents cmdFeedback As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents cmdResetSettings As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents cmdCrash As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents cmdBuy As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents cmdLicense As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents chkHideHUD As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
    Private WithEvents chkDisableMouseWheel As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
    Private WithEvents labDisableMouseWheel As Squid.Label
    Private WithEvents chkUseBeta As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
    Private WithEvents cmdCheckForReleaseCandidate As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Private WithEvents cmdResetUpdates As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL

    Private WithEvents labMain As Squid.Label
    Private WithEvents labMainSub As Squid.Label
    Private WithEvents labFavSys As Squid.Label
    Private WithEvents labAllSys As Squid.Label
    Private WithEvents sldBack As MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
    Private WithEvents sldParticles As MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
    Private WithEvents cmdAssociation As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
End Class
End Namespace
