' The find window (the side window's third panel, which the tool bar's Find fades in and focuses) under the names
' the side window and the tool bar use: its fader, its text step, its per-frame step and the box Find focuses.
' Its controls, which nothing else makes: the name box on the row its layout puts the go button and the count on,
' the result list where its step puts it, the rest as its wide layout places them; hidden until it fades in.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class ObjectSearchScreen
        Public Sub New()
            txtLocation = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL With {.Position = New Squid.Point(20, 20)}
            btnNext = New Squid.Button : btnPrev = New Squid.Button : labInfo = New Squid.Label : labMain = New Squid.Label
            cmdGo = New GuiButton : cmdFocus = New GuiButton
            cmdHome = New GuiButton : Search = New GuiButton
            Close = New GuiButton
            List = New FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF With {.Position = New Squid.Point(20, 50)}
            ExitFrame = New Squid.Frame With {.Visible = False} : ExitButton = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            ExitX = New GuiImage
            ExitAnim = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI : ListAnim = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            FlashAnim = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            ExitFrame.Controls.Add(ExitButton) : ExitFrame.Controls.Add(ExitX)
            For Each c As Squid.Control In {CType(txtLocation, Squid.Control), btnNext, btnPrev, labInfo, labMain, cmdGo, cmdFocus, cmdHome, Search, Close, List, ExitFrame}
                Controls.Add(c)
            Next
            ReDim EverythingList(0)
            LayoutWide()
            Visible = False
        End Sub

        Public ReadOnly Property DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            Get
                Return Transition
            End Get
        End Property

        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            Update2()
        End Sub

        Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
            UpdateScreen()
        End Sub

        Public Function IBBMFIBDKMJJAIJOCOIFBAHFDGJGBMMNPHFO() As Squid.Control
            Return txtLocation.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM
        End Function
    End Class
End Namespace
