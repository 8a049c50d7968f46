' Stereo settings under the names the renderer, the 3D options panel and the key commands use.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class StereoSettings
    ' Anaglyph eye colours, side-by-side layout, interlace pattern, interface drawn on the side images.
    Public JAEKNJAIACHJPIAMKDNOCFNNBGEOCICDGLIF, DAHMOJJKBFFIJKBJMCKDMOIFAMJNPKBFAPLH As MTV3D65.TV_COLOR
    Public JIJCBODHNFCCOOOPFFLMJJGONMCHIOKCPPLA As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.NIAKNPFNCMGMKNHEMIOINJMMPDOMAKHNBPGB
    Public LAOHBFPCLMHICLNLEAJPKKEGBDBADKOBGLBD As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.JDDMOHKPNBPJLFEAEJGGHLLLNIJCNDDCBFGN
    Public FCMAHOFJNGCKGILMANFOGLMKGONKLGMNHMCG As Boolean
    Private mOutput As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM

    Public Function CFLEEGGBMEAADINHKOAOHJGPIOBCPJKJGJOE() As Boolean
        Return Enabled
    End Function
    Public Sub FNKJCBFAKJJAJOIGGCPMICILODIMILNHPGFJ(ByVal value As Boolean)
        Enabled = value
    End Sub
    Public Function PLEPBBAFPLEDFLNMOLGEPEFFJMEDLDJLLDOG() As Single
        Return Convergence
    End Function
    Public Sub JPDOIFOBLIOAJBPOIGBCKLMFIPAODJJBCAGB(ByVal value As Single)
        Convergence = value
    End Sub
    Public Property IEAMFIPACJHNCBLPBGGHCEOKJMHGCJHGBLLN As Single
        Get
            Return EyeSeparation
        End Get
        Set(ByVal value As Single)
            EyeSeparation = value
        End Set
    End Property
    Public Property PHHMALNKNBEJODHHIJDBLDPDOBDPAIIDKHKC As Boolean
        Get
            Return SwapEyes
        End Get
        Set(ByVal value As Boolean)
            SwapEyes = value
        End Set
    End Property

    ' Output mode; setting it also sets the stereo mode it draws with (head-mounted uses side by side), except Off.
    Public Property EDKNLGEFDNOFJJFBJODAPPKPMMLLHANDLJMB As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM
        Get
            Return mOutput
        End Get
        Set(ByVal value As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM)
            mOutput = value
            Select Case value
                Case DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.Anaglyph : Mode = StereoMode.Anaglyph
                Case DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.SideBySide, DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.HeadMounted : Mode = StereoMode.SideBySide
                Case DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.Interlaced : Mode = StereoMode.Interlaced
                Case DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.ShutterGlasses : Mode = StereoMode.Shutter
                Case DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.DualViewport : Mode = StereoMode.DualWindow
            End Select
        End Set
    End Property
    Public Sub PJJKHANPIACGLJJJAAEJIKOFLHAIKJNIOLDK(ByVal mode As DEGBJBPPOJEIAOGNPACDNJJHPDIHPLGJDMAI.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM)
        EDKNLGEFDNOFJJFBJODAPPKPMMLLHANDLJMB = mode
    End Sub
End Class

' Second output window of the dual-window mode: sized by its client area.
Partial Public Class ECGAKILKGHAHLEODLEHELNLEHKPOKFBBIFHK
    Public Sub GNAIOOBPAIKDDMNMENOINEMOGBLJILMECJIN(ByVal clientWidth As Integer, ByVal clientHeight As Integer)
        ClientSize = New Size(clientWidth, clientHeight)
    End Sub
End Class
End Namespace
