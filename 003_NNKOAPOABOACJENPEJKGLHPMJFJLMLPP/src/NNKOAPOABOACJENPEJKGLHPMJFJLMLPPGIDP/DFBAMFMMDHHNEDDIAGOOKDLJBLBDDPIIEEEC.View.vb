' Global objects of the camera, input and rendering side that the program uses but no part of the module declared.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' Main camera controller ("focus mode"; the unused convert_object has the same type).
    Public LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF As PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
    ' Camera paths and their playback (the unused Eng3pht_object has the same type).
    Public NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP As CameraScript
    ' Per-frame renderer (the unused PS_object has the same type).
    Public GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA As FrameRenderer
    ' Movie recorder: frame divisor, frame count, start time, disk space.
    Public HJGKDLJLPLFIEAJNJCMCDDAIFMHLFJGAIBAH As New VideoRecorder
    ' Keyboard and mouse of the engine; the input manager initialises it.
    Public FMPPMLGAPKGNKEFHJKBFCEIJELAOGPIDBPFB As New MTV3D65.TVInputEngine
    ' Mouse read outside the engine, which the input manager uses by default.
    Public BKDBDNIKMNDACDFOLIOJJGCPCKDLOINKBGAC As New ExternalMouseSource
    ' Surface for screenshots, left and right eye surfaces and viewports for stereo output.
    Public LKGPNOJAENBKGDPLOBKLMJOHHMCJICHACDNO, LCDJPDMFGMMGJBCFEHJLOIOJEFOPMOJJNFPD, GHCHFJHBCNMGNBEKGFCFKBOAAAKNKABMLNLO As MTV3D65.TVRenderSurface
    Public GMPIPDGEHDBHBJAGJFCGKKGBPFLOBGMHLKAF, AOOFOFBMNKJGMNIBJKBDEPAGHLCAJIEAAGOB As MTV3D65.TVViewport
    ' Stereo output settings.
    Public CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE As New StereoSettings
    ' Usage events of the interface (kind and event name), counted here; nothing is sent anywhere.
    Public LLIMPDFLFEHKPPIJJIFCFJAJFGFPPLFMEBFG As New AHBHNDKJAMHONOCIOOIJKPLCFDIBHPGAPOHL
    ' Angle wrapped into [-180, 180) degrees (the camera's saved views and the turning bodies call it by this name).
    Public Function GMLAOOMFAGNMMPHBELMHNEIADGKICJIOEFBF(ByVal angle As Double) As Double
        Return WrapAngle(angle)
    End Function
    ' Named groups of body links, made on first use (the loader fills it, the renderer draws its lines and labels).
    Private mLinkGroups As MJFMLGPGEMFFIGLEDPPFOCEMGOJGHOIPJKEK
    Public ReadOnly Property JNOHKJIHLEBLLCEPKHCPJNDLOKHMMDNHLGOE As MJFMLGPGEMFFIGLEDPPFOCEMGOJGHOIPJKEK
        Get
            If mLinkGroups Is Nothing Then mLinkGroups = New MJFMLGPGEMFFIGLEDPPFOCEMGOJGHOIPJKEK
            Return mLinkGroups
        End Get
    End Property
End Module

Partial Public Class AHBHNDKJAMHONOCIOOIJKPLCFDIBHPGAPOHL
    Public ReadOnly Counts As New Dictionary(Of String, Integer)
    Public Sub PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN(ByVal kind As PNABLEJIHPFELGPPOHFALMIOFCBAEKEBDDCH, ByVal name As String)
        Dim key As String = kind.ToString() & ":" & name
        Counts(key) = If(Counts.ContainsKey(key), Counts(key), 0) + 1
    End Sub
End Class

' One read of the outside mouse: window position (z = wheel total), buttons, read time, wheel change and read number.
Public Structure JDPPLEBMOKDHBAJLGMOLKMMFKKGKAAKMMAIK
    Public HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM As MTV3D65.TV_3DVECTOR
    Public AOFDPOENMKHDAAECCDHPNCFLEIHGKJMHNFFH, AAFKFODLFGLKBACHFOMEGIGCEKBAJENCOEGE, EIJMABPDKBCHALKNLJFBAHKAHLBGDHKALHDB, LGKDPNFJALIJOHKIBMAMGDBPJKKOKKGAIGAC As Boolean
    Public LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI As Long
    Public OAMHCBAFOJBNOKNAHIKFACIBDCMBLHOAFOJE, HOHNFMPAOJNKCIOKFMPIODDPFGJEDCLCJMLE As Integer
End Structure

' Outside mouse source: MJDANL… starts it, NNEBPP… is its reader.
Public Class ExternalMouseSource
    Public NNEBPPCLBFCGMAINHKBKOEDKEMOACKHMCJKI As Reader

    Public Sub MJDANLNDIHIHGJGHAFNBENGAAGDPOOMFDNAK()
        If NNEBPPCLBFCGMAINHKBKOEDKEMOACKHMCJKI Is Nothing Then NNEBPPCLBFCGMAINHKBKOEDKEMOACKHMCJKI = New Reader
    End Sub

    Public Class Reader
        Private ReadOnly mInput As New MTV3D65.TVInputEngine
        Private mLastWheel, mReads As Integer

        Public Sub New()
            mInput.Initialize(False, True)
        End Sub

        ' Reads the mouse now.
        Public ReadOnly Property ABCCCFADMHEBKDCPBBOKKAFJCEEGACHLLDOH As JDPPLEBMOKDHBAJLGMOLKMMFKKGKAAKMMAIK
            Get
                Dim s As New JDPPLEBMOKDHBAJLGMOLKMMFKKGKAAKMMAIK, x, y, w As Integer
                mInput.GetAbsMouseState(x, y, s.AOFDPOENMKHDAAECCDHPNCFLEIHGKJMHNFFH, s.AAFKFODLFGLKBACHFOMEGIGCEKBAJENCOEGE, s.EIJMABPDKBCHALKNLJFBAHKAHLBGDHKALHDB, s.LGKDPNFJALIJOHKIBMAMGDBPJKKOKKGAIGAC, w)
                s.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New MTV3D65.TV_3DVECTOR(x, y, w)
                s.OAMHCBAFOJBNOKNAHIKFACIBDCMBLHOAFOJE = w - mLastWheel
                mLastWheel = w
                mReads += 1
                s.HOHNFMPAOJNKCIOKFMPIODDPFGJEDCLCJMLE = mReads
                s.LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = Date.Now.Ticks
                Return s
            End Get
        End Property
    End Class
End Class
End Namespace
