' Live settings taken back to their defaults after the stored preferences were forgotten.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module BAFIKBJJNHIPDPGABMFELAFJIJMIOKIMJCJM
        ' The stereo view: a fresh settings object holds the defaults; the stereo panel reads them back.
        Public Sub LGIGODKDCEONHADPOFHMKKJLCLKBIFECAGNP()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE = New StereoSettings
        End Sub

        ' The settings reset calls this between saves; the code shows nothing more, so the stereo view goes back to its defaults.
        Public Sub GBGJFFCJMEGOEEIHDDDIDJABEIBEOOBLAADM()
            LGIGODKDCEONHADPOFHMKKJLCLKBIFECAGNP()
        End Sub
    End Module
End Namespace
