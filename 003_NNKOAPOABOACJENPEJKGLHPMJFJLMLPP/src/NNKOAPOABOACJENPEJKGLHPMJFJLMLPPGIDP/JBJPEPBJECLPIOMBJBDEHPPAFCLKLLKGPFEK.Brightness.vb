' The light's brightness as the light panel picks it: stored as its intensity (the panel reads it back there).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class JBJPEPBJECLPIOMBJBDEHPPAFCLKLLKGPFEK
        Public Sub MEKDNOCHOMKAEEHKCLPKBELFIMGLIOIMNALM(ByVal value As Single)
            MJFNBFHLIMFDMLDOFAGCFILBICEBGLBOIGKN = value
        End Sub
    End Class
End Namespace
