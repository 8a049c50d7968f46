' The panel steps its holder (POBBGB…) calls on the view options panel, as the other side panels have them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class BDIFOLHPLCBGAOHNENMDCOINBEMGEHMCJPLL
    ' The display options (glow, grid, frame-rate meter, stereo, background) and the screen options (labels, trails,
    ' light...) under its own controls.
    Public Display As Game.GraphicsOptionsFrame, ScreenOptions As Panels.ScreenPrefs

    ' Its boxes, slider, list and buttons, which nothing else makes, in a column (UpdateLabels gives them their
    ' texts), the display options under them and the screen options beside; hidden until it fades in.
    Public Sub New()
        chkAutoCamera = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        chkHeadLamp = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        chkLineUpOrProportional = New NKPGCOKFIHPDAJABHFBCDADLGFBLFKDFBFOD
        cmdMakeLive = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
        sldScale = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        groupList = New JMPEFIMDHMLAHHOOKEONGKLJJAOICGDPCJJE
        Close = New GuiButton
        Dim y = 0
        For Each c As Squid.Control In {chkAutoCamera, chkHeadLamp, chkLineUpOrProportional, cmdMakeLive, sldScale, groupList, Close}
            c.Position = New Squid.Point(10, y)
            c.Size = New Squid.Point(200, 20)
            Controls.Add(c)
            y += 25
        Next
        ' The layout strip's two items (blank 32 by 20 regions) under the names its change handler compares (layout flag on, off).
        For Each name In {171346, 171358}
            chkLineUpOrProportional.PFKKAEHCIMAFNGPHPLGMNKPNICMHCKLNAGAF(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(name), New DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE("", 0, 0, 32, 20))
        Next
        ' The slider's own set-up (its bar, 100 by 20) and its range: the focus scale starts at 0.5 (PNBNJK…) and has no
        ' stated limit, so 0 to 1.
        sldScale.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() : sldScale.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 1)
        Display = New Game.GraphicsOptionsFrame With {.Position = New Squid.Point(10, y)}
        ScreenOptions = New Panels.ScreenPrefs With {.Position = New Squid.Point(220, 0), .Visible = True}
        Controls.Add(Display) : Controls.Add(ScreenOptions)
        Visible = False
    End Sub
    ' Texts and tooltips again.
    Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        UpdateLabels()
        Display.ApplyLanguage() : ScreenOptions.LoadStrings()
    End Sub
    ' The per-frame step of the panel; while it is shown SyncWithSettings takes the step (its fade) and puts each setting
    ' on its box, from the frame it shows on, and the option frames show the settings.
    Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
        If Not Visible Then MyBase.BaseUpdate()
        If Visible Then SyncWithSettings() : Display.RefreshValues() : ScreenOptions.UpdateState()
    End Sub
    ' After the camera's defaults are set again the controls show the settings.
    Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        SyncWithSettings()
    End Sub
End Class
End Namespace
