' The loading / tutorial overlay window (IBKDHJ…) with the steps its owners call, the global loading
' window (LANFBP…) and text (HGLCMC…), the local-page file name (ILOHNP…), and small parts of the
' panel base, the value controls, the placement panel, the check pair and the offer window, all written from their callers.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
        Private ReadOnly caption As New Squid.Label
        Public ShowPicture As Boolean, PictureRegion As Integer(), Immediate As Boolean, Spinning As Boolean, SpinFrame As Integer

        ' Set up: whether the picture shows and its texture region.
        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal picture As Boolean, ByVal u1 As Integer, ByVal v1 As Integer, ByVal u2 As Integer, ByVal v2 As Integer)
            ShowPicture = picture
            PictureRegion = {u1, v1, u2, v2}
        End Sub

        ' Builds the window: its caption line.
        Public Sub KFNDCGGJCLOLMLDFPICCAELPDMCFAPDDDFFK()
            If Size.x = 0 Then Size = New Squid.Point(64, 64)
            caption.Size = New Squid.Point(Size.x, 20)
            caption.Position = New Squid.Point(0, Size.y)
            If Not Controls.Contains(caption) Then Controls.Add(caption)
        End Sub

        Public Sub CANANAPJFFHALCJLOICDAHHHENOJHHJCBINO()
            Spinning = True
            SpinFrame = 0
        End Sub

        Public Sub JNMCENPPEBBJLDNEGJKNEFOKDMBGANFNFNKA(ByVal text As String)
            caption.Text = text
        End Sub

        Public Function MHDKCIOCKACFMJJGFPOKGCCMDNMHIJEFIFAD() As String
            Return caption.Text
        End Function

        ' Places the window centred on x with its top at y.
        Public Sub JFGDNNHJAMDKFAADBPKPGLGANLODBPKANBKJ(ByVal atOnce As Boolean, ByVal x As Integer, ByVal y As Integer)
            Immediate = atOnce
            Position = New Squid.Point(x - Size.x \ 2, y)
        End Sub

        Public Sub LOEJCJFFPEFHNNEDMKCOEIOGLLFFMMECDEIL()
            BaseUpdate()
            If Spinning Then SpinFrame += 1
        End Sub

        Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
            Draw()
        End Sub
    End Class

    Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
        Private mLoadingWindow As IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
        ' Text put into local pages and copied by the info panel's button.
        Public HGLCMCAENNDAOIPMLMILLOCALMALCAHAKFPN As String = ""

        ' The time-scale value as the command handlers report it: the module's label and bare value.
        Public Function JCEEBKGDMBLCMPHGKNJKLDKIJMBJAHPNMKGC() As String
            Return GetCurrentTime3Label()
        End Function

        Public Function GNCAJOMMGNPBDJJKBIHNIGHHIGJKLMPGNAGI() As String
            Return AU()
        End Function

        ' Made on first use: its styles come from the GUI manager.
        Public ReadOnly Property LANFBPKNCIFEFLEPJIMAFBKPCEBAMLOHALIM As IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
            Get
                If mLoadingWindow Is Nothing Then mLoadingWindow = New IBKDHJKDDOGADODLEFFHPIAOAKGLCECDDABP
                Return mLoadingWindow
            End Get
        End Property
    End Module

    Public Module ILOHNPFHNBJLOCEOEIPACOCDDGILGLFKLIBK
        ' The file part of a page address.
        Public Function AMFDPHOLPLEIDECAIPOHHOMPBMPHGMCDPJNE(ByVal page As String) As String
            Return page.Substring(page.LastIndexOfAny({"/"c, "\"c}) + 1)
        End Function
    End Module

    Partial Public Class BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
        ' Fits the panel's height to its children.
        Public Sub AJMHMECDDIHHOHBANHPOEBLHHFIGMHBPMBGJ()
            Dim bottom As Integer = 0
            For Each child As Squid.Control In Controls
                If child.Position.y + child.Size.y > bottom Then bottom = child.Position.y + child.Size.y
            Next
            Size = New Squid.Point(Size.x, bottom + 10)
        End Sub
    End Class

    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Public Sub EFCGDEOJHBNCNFBCFNLHBMONDEMAHEJAGOIE(ByVal boxName As String)
            Name = boxName
        End Sub

        Public Function BKECJIAHLMPJKOLKDNECIJAJKKOEGPKKKCAN() As Squid.Control
            Return GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM
        End Function
    End Class

    Partial Public Class IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA
        ' The text shown to the control's right.
        Public Sub MJIFFOHPIGLJBBAIKLOOCLJDAFCPHPJKDPPA(ByVal value As String)
            SetNameLabelRight(value)
        End Sub

        Public Sub MHLFDAHOLHPHNAINCBBHMKCPLKHHHCFCGJOH(ByVal control As Squid.Control)
            SetLinkedControl(control)
        End Sub

        Public Function COABFFDOJAODBLBBDIDMMGMMOFIPHDLODNDN() As Boolean
            Return Enabled
        End Function
    End Class

    ' The fading menu panel for the windows that give no title (the option, save and file-drop
    ' windows): they start with an empty one.
    Partial Public MustInherit Class IDIIPGHGPEFPGKEJMHEPFPNAOFLKGNEKAANI
        Protected Sub New()
            Me.New("")
        End Sub
    End Class

    ' The check pair sets its main button as a user would.
    Partial Public Class PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM
        Public Sub POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(ByVal value As Boolean)
            _Main.POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(value)
        End Sub
    End Class

    ' The offer window's colour, which its update blends toward the theme colour.
    Partial Public Class ABCMBHKMPNNKFFKJHHMKDIOMAEEJDHHHCKLJ
        Public Function ODMKPFJPFINNBHHHKDGLMFLAANDEPBJLEEEP() As Integer
            Return Tint
        End Function

        Public Sub KMODOENCFLJKBNMCDDAKBBOGOJHNOLKFOGLE(ByVal color As Integer)
            Tint = color
        End Sub
    End Class

    Partial Public Class IPDALCDHMKHFEHKBBHGHNICIOAHIBKHDGGAL
        Public Function PHBBILAMFPBKFINFAKPMBJJLIDIILFDDPEBP() As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            Return chkRelative
        End Function
    End Class
End Namespace
