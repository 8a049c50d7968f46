' The one-time notice after an update the user let install itself (EGOCAJCO…: shown once, some frames after the
' restart, while the stored flag is set): it opens the updater's own page in the web-page panel, the page the
' updater refreshes (the name it compares the panel's page with, EGOCAJCO….vb:464).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public GNMEMOOPJAIMCNGPDIJANFDDPMCEDCNBHGKM As New UpdateNotice
End Module

Public Class UpdateNotice
    Public Sub FOEBLMAFFDDANLCACNHBJEEJNKOCPDNKNHND()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.OpenPage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(225112), False)
    End Sub
End Class
End Namespace
