' The add-body window's parts under the names the tutorial pointer and the menu handler use:
' the tab strip, the entry list and the placement panel (with its mode list).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class COFJGHCDEGIBFFAEANGOLHAMLCLFGLNPPFCO
        ' The window's parts, which nothing else makes: the area whose clicks place nothing, the tab strip (a picture
        ' tab per group, named as the tab handler compares them), the entry list and the placement panel (which the
        ' tab handler lays out) and the close button; 180 high as the side window sizes it, hidden until it fades in,
        ' holding no body (NoBody, which its step tests; the field's own default 0 would be read as body 0).
        Public Sub New()
            mBodyIndex = NoBody
            GHJIOKAHGCLIPNPLOKHLEDFNFBAAKCHHCPEM = New Squid.Frame With {.Dock = Squid.DockStyle.Fill}
            tabList = New LICPMIOIGJEGKBBNDEIKNHDMMHPNMMBMIBEO With {.Position = New Squid.Point(10, 5), .Size = New Squid.Point(400, 30)}
            For Each key In {173290, 173740, 173998, 174416, 174898, 175788, 176094}
                Dim name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key)
                tabList.AddTabSegmentEx(name, name)
            Next
            groupList = New JMPEFIMDHMLAHHOOKEONGKLJJAOICGDPCJJE With {.Size = New Squid.Point(415, 130)}
            NewCtrls = New IPDALCDHMKHFEHKBBHGHNICIOAHIBKHDGGAL With {.Position = New Squid.Point(10, 40)}
            Close = New GuiButton With {.Position = New Squid.Point(415, 5), .Size = New Squid.Point(20, 20)}
            For Each c As Squid.Control In {GHJIOKAHGCLIPNPLOKHLEDFNFBAAKCHHCPEM, tabList, groupList, NewCtrls, Close}
                Controls.Add(c)
            Next
            Size = New Squid.Point(640, 180)
            Visible = False
        End Sub

        Public Function DJGJKEEFCBJHKGDJLOGIDKPCOFKBPCGPHNCG() As LICPMIOIGJEGKBBNDEIKNHDMMHPNMMBMIBEO
            Return tabList
        End Function

        Public Function JAOALGLKLGIPLPHLDFFALJPIELBEAIBILDPI() As JMPEFIMDHMLAHHOOKEONGKLJJAOICGDPCJJE
            Return groupList
        End Function

        Public Function FCIPPKHMMMEJMEJOLEACEEGBPNDAAEGNHDEI() As IPDALCDHMKHFEHKBBHGHNICIOAHIBKHDGGAL
            Return NewCtrls
        End Function

        ' The window's own copies of the star, planet and energy settings panels, the belt preset,
        ' the option row and the pending body; FEODEH… tells listeners that a tab or entry was picked.
        Public PNPACEEFDKPPMJMNCIHKDCPAGFEDDDEMOOIM As New PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        Public HMBIAABJMHGPHBMJGHNLIOBHPJIMKOKJHPLG As New PGEFNNPELHAAKOIEEBBBCDHGNMDLBKCOBCLK
        Public AFDFEKBJJHJKGMJEJBBNJKPKOOPFHMEAJOBJ As New BMBMHLFOEMLCMJDBJJALMEKNPNAOJHECGPNA
        Public NFBLKOGHJLJIHLCPAFDCMPDBPFPKEFFCAGPA As New BeltPreset
        Public LDKHOAMOJMMOPIABOMGCPLPABGLJFACDOAOH As New OptionRow
        Public ReadOnly EBOLPIODNCEAIKDMHGOPJLOLLKFIAPFFFKIH As New PendingBody(Me)
        Public Event FEODEHCDFLHCAJMEOGJAMPICMBNPKDMNOEOJ()

        Private Sub OnPicked() Handles tabList.CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP, groupList.CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP
            RaiseEvent FEODEHCDFLHCAJMEOGJAMPICMBNPKDMNOEOJ()
        End Sub

        ' Inner and outer radius, name and count of a belt picked from the list (-9 = none).
        Public Class BeltPreset
            Public Inner, Outer As Double, Name As String, Count As Integer

            Public Sub IBOJHMGNCEKLKBIKPIADEBIDLLPDJFIOMEFE(ByVal innerRadius As Double, ByVal outerRadius As Double, ByVal presetName As String, ByVal total As Integer)
                Inner = innerRadius : Outer = outerRadius : Name = presetName : Count = total
            End Sub
        End Class

        Public Class OptionRow
            Inherits ButtonRowWindow

            Private ReadOnly innerRow As New SubRow

            Public Class SubRow
                Inherits ButtonRowWindow

                Public Sub New()
                    MyBase.New(1)
                End Sub

                Public Function AMGAODCADLHJJPFLMOFGEDDGDCOGJNMCJEKF() As Squid.Control
                    Return Part(0)
                End Function
            End Class

            Public Sub New()
                MyBase.New(1)
                innerRow.Position = New Squid.Point(0, 45)
                Controls.Add(innerRow)
            End Sub

            Public Function KJODNDGCEMHCDPHPHCHFCAMOIBEPAGAAIEBP() As SubRow
                Return innerRow
            End Function

            Public Function FEKOPNJEOCADFMDDOPEHIANLJFEOCNPLGPKJ() As Squid.Control
                Return Part(0)
            End Function
        End Class

        ' The body being placed (NoBody = -1 when none).
        Public Class PendingBody
            Private ReadOnly owner As COFJGHCDEGIBFFAEANGOLHAMLCLFGLNPPFCO

            Public Sub New(ByVal window As COFJGHCDEGIBFFAEANGOLHAMLCLFGLNPPFCO)
                owner = window
            End Sub

            Public Function IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB() As Integer
                Return owner.mBodyIndex
            End Function
        End Class
    End Class

    ' The star panel's steps under the names the planet panel calls.
    Partial Public Class PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        Public Sub NANGHCNIJKKOGFAKGDNGOLAHFGMJEBKLFOJP(ByVal lockedProperty As Integer, ByVal fromLuminosity As Boolean)
            UpdateStarProperties(lockedProperty, fromLuminosity)
        End Sub

        Public Sub OABHDFFOMHFCBKCJDLIJIMOHCLDMFELIDEGK(ByVal propertyName As String, ByVal locked As Boolean, Optional ByVal propagate As Boolean = True)
            SetLock(propertyName, locked, propagate)
        End Sub

        Public Function FNFJPHKEIMLLKLIHOPJJKMDCNFOHGCKPOLPP() As Squid.Control
            Return Mass
        End Function
    End Class

    ' The placement panel's steps under the names the add-body window calls: set up, refresh,
    ' hide and show the relative-placement info, and its mode list.
    Partial Public Class IPDALCDHMKHFEHKBBHGHNICIOAHIBKHDGGAL
        ' Its parts, which nothing else makes, stacked in a 200-wide column (its setup fills them), and the fader
        ' of the info line; the velocity box's field carries the name its value handler picks it by.
        Public Sub New()
            AddMode = New NKPGCOKFIHPDAJABHFBCDADLGFBLFKDFBFOD
            Velocity = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            Velocity.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(173024)
            chkRelative = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            labInfo = New Squid.Label
            cmdCreate = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            Simulator = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            Panels.Stack(Me, 200, AddMode, Velocity, chkRelative, labInfo, cmdCreate)
        End Sub

        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            ShowForGenerator()
        End Sub

        Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
            UpdateHUD()
        End Sub

        Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            Hide_Info()
        End Sub

        Public Sub HAICALDMKIHEALKEIEMIICFFLICKJEPNMCEE()
            Show_Info()
        End Sub

        Public Function MHAENOBGMDCMJPJIPJIIOHLCNBDHCGGPGFDG() As NKPGCOKFIHPDAJABHFBCDADLGFBLFKDFBFOD
            Return AddMode
        End Function
    End Class
End Namespace
