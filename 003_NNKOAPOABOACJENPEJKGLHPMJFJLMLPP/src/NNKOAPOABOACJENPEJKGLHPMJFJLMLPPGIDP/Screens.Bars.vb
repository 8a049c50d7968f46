' The desktop's bars, whose designer parts are missing: their constructors make the controls they declare and
' run their own set-up (texts, layout), and each frame runs their own update. The camera bar (IFPJBD…: zoom,
' photo, rotate and field-of-view toggles, colour mode, relative-to-body field, scale), the quick bar (AHANGJ…),
' the fading button bar (PCGGAP…: it fades in when the pointer reaches its first button and out when it leaves
' the bar) and the move/rotate gizmo (GBAMDC…: hidden until the move or rotate tool has a body to show under).
' Each pop-up toggle gets the key its pop-up's case compares (PKIPCE…, UIAlerts.vb). The screenshot and orbit
' pop-ups (EPAPOP…, HGDJLN…) make their controls in a column and their texts.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IFPJBDKFPLCMNMIBFJMOKBOKFPEHONIDNBNB
        Public Sub New()
            txtScale = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            cmdZoomIn = New GuiButton : cmdZoomOut = New GuiButton
            cmdPhoto = New PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136794))
            cmdRotate = New PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136830))
            cmdFOV = New PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136892))
            cmdLab = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK : cmdTrail = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            _Expand = New GuiButton With {.Size = New Squid.Point(20, 20), .Position = New Squid.Point(5, 10)}
            ColorMode = New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
            Relative = New ABIJFCFGAGCNIKNPOABFLFKOECBKIHKJHMPH
            For Each c As Squid.Control In {CType(txtScale, Squid.Control), cmdZoomIn, cmdZoomOut, cmdPhoto, cmdRotate, cmdFOV, cmdLab, cmdTrail, _Expand, ColorMode, Relative}
                Controls.Add(c)
            Next
            Size = New Squid.Point(160, 160)
            Position = New Squid.Point(700, 0)
            FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            LHKMGJJNLICDLDBLKPDCECAONIELAEBDFCII()
            ' The toggles' side parts take the room their layout leaves beside the main part.
            For Each t In {cmdPhoto, cmdRotate}
                t._Sub.Size = New Squid.Point(t.Size.x - t._Main.Size.x, t.Size.y)
            Next
        End Sub

        Protected Overrides Sub OnUpdate()
            MyBase.OnUpdate()
            LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
        End Sub
    End Class

    Partial Public Class AHANGJAKKCKOFLOIOPLGEIEGAGBMDPNPPDFC
        Public Sub New()
            cmdSun = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK : cmdEdit = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK : cmdChart = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            Panels.Row(Me, cmdSun, cmdEdit, cmdChart)
            Position = New Squid.Point(290, 0)
            CreateQuickBar()
        End Sub

        Protected Overrides Sub OnUpdate()
            MyBase.OnUpdate()
            UpdateQuickBar()
        End Sub
    End Class

    Partial Public Class PCGGAPJPHFAPHBGGKLGELJFDHIDFIJNCKNPH
        Public Sub New()
            cmdFullScreen = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            cmdRestart = New GuiButton : cmdOpen = New GuiButton
            cmdSave = New GuiButton : cmdUI = New GuiButton
            ILKDPOHHMCFEPMCLDOIKMJNFLADLNEGPOPLN = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            Panels.Row(Me, cmdFullScreen, cmdRestart, cmdOpen, cmdSave, cmdUI)
            Position = New Squid.Point(440, 0)
            AddHandler cmdFullScreen.OnMouseEnter, AddressOf cmdFullScreen_MouseEnter
            AddHandler OnMouseLeave, AddressOf ControlPanel_MouseMove
            FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        End Sub

        Protected Overrides Sub OnUpdate()
            MyBase.OnUpdate()
            LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
        End Sub
    End Class

    Partial Public Class GBAMDCLIBCIOJPFLPCKKNELCGIHMHBFGHEFJ
        Public Sub New()
            cmdMove = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK With {.Size = New Squid.Point(30, 30)}
            cmdRotate = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK With {.Size = New Squid.Point(30, 30), .Position = New Squid.Point(35, 0)}
            Controls.Add(cmdMove)
            Controls.Add(cmdRotate)
            Size = New Squid.Point(65, 30)
            Visible = False
            BaseCreate()
        End Sub

        Protected Overrides Sub OnUpdate()
            MyBase.OnUpdate()
            GizmoUpdate()
        End Sub
    End Class

    Partial Public Class EPAPOPMBKHEBBJEAFNHJLLPJMIOMNHLDDABP
        Public Sub New()
            cmdSS = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL : cmdSSwithUI = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            cmdHHSS = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL : cmdLayerSS = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            chkMovie = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO : txtFrame = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            cmdOpenFolder = New GuiButton : cmdOpenLastScreenshot = New GuiButton
            cmdOpenMovieFolder = New GuiButton
            Panels.Stack(Me, 150, cmdSS, cmdSSwithUI, cmdHHSS, cmdLayerSS, chkMovie, txtFrame, cmdOpenFolder, cmdOpenLastScreenshot, cmdOpenMovieFolder)
            LPFJFEDCKDHIMNFONECANNIELFGKDNMFGCJO()
        End Sub
    End Class

    Partial Public Class HGDJLNIEKPMOCLDFMPDANPOCKKHCNONIGNGF
        Public Sub New()
            chkOrbit = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            txtH = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL : txtV = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            ' The entry handler tells the two boxes apart by their text fields' names.
            txtH.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(160542)
            txtV.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(160548)
            Panels.Stack(Me, 150, chkOrbit, txtH, txtV)
            LPFJFEDCKDHIMNFONECANNIELFGKDNMFGCJO()
        End Sub
    End Class

    ' The 3D pop-up (JDMPJO…) likewise; then it shows the stored stereo settings.
    Partial Public Class JDMPJOCLHBGMDDLBJOIABOFEBNDOBAGCHDFF
        Public Sub New()
            chkOnOff = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO : chkSwap = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            chkUIonSide = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            cmb3DOptions = New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM : cmbInterOptions = New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
            cmbSidebySideOptions = New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
            cmdRed = New HMAOEPHCFBFDMANJELFLGAEBBBKAACPKDHBI : cmdCyan = New HMAOEPHCFBFDMANJELFLGAEBBBKAACPKDHBI
            sld3DAngle = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : sldConverge = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            cmdFullScreen = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL : cmdReset = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            labInfo = New PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE
            Panels.Stack(Me, 150, chkOnOff, cmb3DOptions, cmdRed, cmdCyan, cmbInterOptions, cmbSidebySideOptions, chkUIonSide, sld3DAngle, sldConverge, chkSwap, cmdFullScreen, labInfo, cmdReset)
            sld3DAngle.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() : sldConverge.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() ' the sliders' own set-up: their bars, 100 by 20
            UpdateTexts()
            RefreshControls()
        End Sub
    End Class

    ' The field-of-view pop-up (KPLPEI…) likewise, its slider with its own set-up.
    Partial Public Class KPLPEIILHHJLFEBMBNBIFIEEPEEIIAFPPHMP
        Public Sub New()
            sldFOV = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : cmdReset = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            Panels.Stack(Me, 150, sldFOV, cmdReset)
            ' Its range: the field of view in degrees (the frustum's), above 0 and under 180, around the reset's 60.
            sldFOV.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() : sldFOV.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(1, 179)
            LPFJFEDCKDHIMNFONECANNIELFGKDNMFGCJO()
        End Sub
    End Class
End Namespace
