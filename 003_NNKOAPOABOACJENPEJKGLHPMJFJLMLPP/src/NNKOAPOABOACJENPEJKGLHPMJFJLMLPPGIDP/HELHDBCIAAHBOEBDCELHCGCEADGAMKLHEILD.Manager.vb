' The interface manager's members under the names its callers use, written from those callers and
' joined to the manager's own parts (HELHDBCI….vb): the GUI root (UIClsInstance), the skin styles
' (InputClsInstance), the cursor state (StateClsInstance), the hover hints (IGCURAdvanced), the
' selection, the tool mode, the status line and the drop zones; plus the part types it holds
' (the button window, the browser panel's page view).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

        ' The pointer tools.
        Public Enum AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA
            Normal
            Selector
            MultiSelector
            Move
            Rotate
            Velocity
            Hand
            HandDrag
            Add
            Creator
            Adoptmove
            Measure
            Follow
            Orbit
            Chase
        End Enum

        ' Where a file dragged over the window would go: nowhere, open all, or one file two ways.
        Public Enum NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB
            DHFJCLPPOFGHIOMNPNNMPBBPMKMPNGCMPOGK
            BIFDKGGNJKBBLKHOGCIMDHHGGINNPMPFMNPD
            JBODAGCMHCCHGDCPNGIGALIPLEKGHMPHHLFD
            JIHICDGEKBMJPHCLPKFKEFPABKKFKOGDJBFF
        End Enum

        ' A window's slide state.
        Public Enum OOIPFCKOGFEHBOJECAOCHEDLMPGKJEFDDIKD
            Hidden
            Showing
            Shown
            Hiding
        End Enum

        Public DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM As New IGCURAdvanced
        Public PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF As New SelectionList
        Public AGBMEBGPBPHCHBNNOBHHNMEICIFFOJKMNBJD As New HelpPages
        Public KLMBGJBOKFHAAMMNFKLLGLHBOGODIPGGKHGM As New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        Public HOJAFMMPNBIBLEOLNLFENFLHJLNKKGFDFCFD As Boolean
        Public KLBLOEMDIBLDPAEMLEJNHLGDMIEDNJCLNMJB As Boolean
        Public HELJICIDLOEHLKHPHMHGEEGGEFKNNODLLMGH As Boolean
        Public EOOAFMBPNBCKMONIKIPMAPGFDOGLMOLLJLHO As Boolean
        Public PODFMFNGPAKCAPOPAHBMHHPEMLAFFPMBMOBJ As Integer
        Private toolMode As AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA
        Private hudHidden As Boolean

        Public Sub New()
            StateClsInstance = New BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI
            CursorClsInstance = New NBKALIPDJCOJJNKFNMDLPJOHLGGKNOFMNGEE
            PhysicsClsInstance = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            InputClsInstance = New GAKDAHEEHBPCABHOHLJCIPHJHCIKLPLHNCCI
            SoilingClsInstance = New HIGGMLACIBBJKHOBNPALGJPCOFFNMEPCOOBH
            DeflClsInstance = New DMMIHMBOIHFNNPPFFLNGLHJKBOOHHEDIEFLB
            CnlClsInstance = New NOGLPFACPHHOCOMKJPJKPIFGBEIGJOLGJKGP
        End Sub

        ' The GUI root, the skin styles and the cursor state under their callers' names.
        Public ReadOnly Property ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK As FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
            Get
                Return UIClsInstance
            End Get
        End Property

        Public ReadOnly Property GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM As GAKDAHEEHBPCABHOHLJCIPHJHCIKLPLHNCCI
            Get
                Return InputClsInstance
            End Get
        End Property

        Public ReadOnly Property LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB As BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI
            Get
                Return StateClsInstance
            End Get
        End Property

        ' Status line: a notice, and a message shown with or without the status flag and logging.
        Public Sub GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(ByVal text As String)
            ShowStatus(text)
        End Sub

        Public Sub FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK(ByVal text As String, Optional ByVal warning As Boolean = False)
            If warning Then ShowWarning(text) Else ShowStatus(text)
        End Sub

        ' A page opened in the web-page panel (OpenPage: the page, close it when it is already shown, reset the console);
        ' its callers pass page names and addresses (the button bar's Open, "world.png"; a page prefix joined to a reply).
        Public Sub GPEKKEAKFKNKHMJCFAKHDHKCDAOJNECLPKDO(ByVal page As String, ByVal closeIfSame As Boolean, ByVal resetConsole As Boolean)
            OpenPage(page, closeIfSame, resetConsole)
        End Sub

        Public Function BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM(ByVal location As Squid.Point, ByVal size As Squid.Point) As Boolean
            Return IsMouseInRect(location, size)
        End Function

        Public Sub GLHNJPDCFLGHOJIJGAMEIGEHEDFOADGBEBFH(ByVal changePage As Boolean, ByVal page As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE, ByVal forceOpen As Boolean, ByVal restoreFocus As Boolean, Optional ByVal resetFocus As Boolean = False, Optional ByVal resetToDefaultTab As Boolean = False)
            SyncDocumentationFocus(changePage, page, forceOpen, restoreFocus, resetFocus, resetToDefaultTab)
        End Sub

        ' The frame step, then, once the interface is shown, the GUI's own: the browser panels (their pages copied
        ' into their textures), the open windows, the desktop (input routing and layout, on the input UpdateFrame fed in)
        ' and the hover hints (on the control the desktop found under the pointer); then the updater's step, which shows
        ' its queued prompts and the notice after an update through the interface.
        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            UpdateFrame()
            If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLAHABONAMPIFOHDOPNKLDIJBPLOKDFIEIMB Then Return
            For Each panel In {UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL, UIClsInstance.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK}
                panel.LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
                panel.MGFHPBDGKPBOCJBEINBJBPJPHLPFHDEDNDCD()
            Next
            UpdateTutorials()
            UIClsInstance.LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
            UIClsInstance.Update()
            ' The body under the pointer (none while the pointer is on the GUI) is the active slot: it gets its marker; a
            ' click (the left button let go) with the pointer tool selects it, and the properties tab shows it; with the
            ' multi-select tool it is added to the bodies already selected.
            ActiveSlot = If(UIClsInstance.AILBAACADPLPJFDGJKCFCBPBBCMILJAKPOKI(), -99, HoveredBody())
            If ActiveSlot > 0 AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH Then
                If toolMode = AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA.Selector Then PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ActiveSlot)
                If toolMode = AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA.MultiSelector Then PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.ALJLEJOILDNOGAKBABKPDLMKLEIDBHBDFHBP(PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Union({ActiveSlot}).ToArray())
            End If
            DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.Initialize()
            DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.Update()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PCHHOCMFKNKCHCIENCLHINAEAGFEMBMJIJPL.BGLGGKOOOHDCIAOLGHMPGAELCLHLGPGGPBFE()
        End Sub

        ' The pointer tool; choosing one puts the cursor back to normal.
        Public Function EMNGODHEBLEMOMAALMIMILHKMPGCMLMLCNFM() As AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA
            Return toolMode
        End Function

        Public Sub HGIFAIAHFKNHEOCMJKPEGHIOGDIKBDGEPFPP(ByVal tool As AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA)
            toolMode = tool
            StateClsInstance.OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()
        End Sub

        Public Sub JOKCBEFABOCIKIJOHDDIFFCKHADEDLHIAMHP(ByVal tool As AJNBEDJEFIIJCAPEPEINCKBBPOLIBKFODIGA)
            HGIFAIAHFKNHEOCMJKPEGHIOGDIKBDGEPFPP(tool)
        End Sub

        ' The HUD shown or hidden.
        Public Function KAIBFLHPGLFLOCJOHIHDFHOHFGDEJLKNJLDI() As Boolean
            Return hudHidden
        End Function

        Public Sub KPPJKMJFJKDNKCBFCCMFOMADNLACEKHEMJMD(ByVal hidden As Boolean)
            hudHidden = hidden
            If UIClsInstance IsNot Nothing Then UIClsInstance.Visible = Not hidden
        End Sub

        ' Screen extent left to the views: its right edge, the panel margin on the left, and the width
        ' of the properties panel on the right (300, as its layout takes it).
        Public Function NBCFAKOILCIPDEBPDCFCJEAKGDFOOIJEJAHP() As Integer
            Return CInt(ScreenWidth)
        End Function

        Public Function OMLAJPEHCICKJMENJAHJCEHHEKPECGNOJOLH() As Integer
            Return CInt(ScreenWidth)
        End Function

        Public Function GOKCMBLNJAOFPFJPMMMDABKOPDAAMGEMJJFN() As Integer
            Return PanelOffset
        End Function

        Public Function EPCPPJFIGFPFKDELBIENINENJHCEMEEPGHGJ() As Integer
            Return 300
        End Function

        ' The zone a drop at (x, y) with this many files goes to.
        Public Function DAOEABJBJPFGDEFHGJLEHOHNOLMFFIDEBPPN(ByVal x As Integer, ByVal y As Integer, ByVal fileCount As Integer) As NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB
            If fileCount = 0 Then Return NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.DHFJCLPPOFGHIOMNPNNMPBBPMKMPNGCMPOGK
            If fileCount > 1 OrElse UIClsInstance Is Nothing Then Return NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.BIFDKGGNJKBBLKHOGCIMDHHGGINNPMPFMNPD
            With UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL
                If .Visible AndAlso IsPointInRect(x, y, .Location, .Size) Then Return NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.JIHICDGEKBMJPHCLPKFKEFPABKKFKOGDJBFF
            End With
            Return NLAPNKLEPIFOOFGOHAOEHBCBMJBGLCEKOHNB.JBODAGCMHCCHGDCPNGIGALIPLEKGHMPHHLFD
        End Function

        ' Opens a page address in the web-page panel.
        Public Sub BKAFOOOBHBPOEHCPKFLPAFOMKNABGDLJPOLK(ByVal address As String)
            OpenPage(address, False)
        End Sub

        ' Input flags the panels raise: a body dragged by the pointer, a value being edited, a text
        ' box holding the keys, a refresh due, the menu open; and the panel slide for the layout.
        Public ValueEditing, TextFocused, RefreshDue, PanelBusy, BodyDragged As Boolean
        Public PanelX As Single
        Public PanelTargetX As Integer
        Public ReadOnly GFMNBPKOGBIBCCLAKGBIENGHJDOBIOAOOBMK As New UniverseSandbox.WebBrowserHost

        Public Sub HJHFFEKIDHDIBFGMFNENHDBNNKHOEGLMLNJP(ByVal dragged As Boolean)
            BodyDragged = dragged
        End Sub

        Public Sub JDPNDFJDBKJDFFDIEEDAIGBCPNDIAPOLFFJK(ByVal editing As Boolean)
            ValueEditing = editing
        End Sub

        Public Sub HOFCPAJDAKKNCJGKBCPCBOFODAELGCGJLFDM(ByVal focused As Boolean)
            TextFocused = focused
        End Sub

        Public Sub MOHLJHIKHDCLOCHLNIAPGLCEBNMPPJEOHAHJ(ByVal due As Boolean)
            RefreshDue = due
        End Sub

        Public Sub GHPBGKLANPJFDOEFHCCHLKNLDIBBLIBCGJOL(ByVal busy As Boolean)
            PanelBusy = busy
        End Sub

        Public Sub PEGODBEOBEIAOIEMONLAKECDDKHHBAJOMFNB(ByVal open As Boolean)
            MenuScreenOpen = open
        End Sub

        Public Function OMOGOKDEKALGLJOHGMFOFDBGAHMEBDHJOCAD() As Boolean
            Return MenuScreenOpen
        End Function

        Public Function OJDKKLLCNCPELHFOJMNLMIKPFHPGAEAEMILN() As Boolean
            Return IsMouseOverControls()
        End Function

        Public Function DFLGLHEEOKCPPFKMJBDFDJJMNALKFPDHBAOA() As Boolean
            Return IsMouseOverUI
        End Function

        Public Sub MJPBCIMDHMHCJLABDKICALLCPNKMAJOGKFEI()
            RefreshLayout()
        End Sub

        Public Sub FKCHHFJOKBMELNBANPAHHFGKAPEBHGOIHOFE()
            RefreshPanel()
        End Sub

        Public Sub ONBEIEKIDNACKPHPBIBKBLHKIIKBIHGIACEB(ByVal x As Single)
            PanelX = x
        End Sub

        Public Sub NDEPNNPBPNCKAOFHHNJGCBKCEPHOEKMCEFEO(ByVal targetX As Integer)
            PanelTargetX = targetX
        End Sub

        ' The 2D pass: the manager's page draw, then the GUI through the Squid renderer.
        Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
            DrawUI()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLAHABONAMPIFOHDOPNKLDIJBPLOKDFIEIMB Then UIClsInstance.Draw()
        End Sub
    End Class

    ' The body selection: the selected indices, the first of them being the current body.
    Public Class SelectionList
        Private ReadOnly items As New List(Of Integer)

        ' The selected indices as an array (a copy: callers keep it while the selection changes).
        Public Function OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB() As Integer()
            Return items.ToArray()
        End Function

        Public Function HNCECKHBOJADEGEMCAMABMCNNDPOCFMPJICA() As Integer
            Return items.Count
        End Function

        Public Function BNHLGPADGCAJMNGOHOPDKBGDPMJIDAPHBAIH() As Boolean
            Return items.Count > 0
        End Function

        ' The selected body, -99 when there is none.
        Public Function IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB() As Integer
            Return If(items.Count > 0, items(0), -99)
        End Function

        Public ReadOnly Property ObjectNum As Integer
            Get
                Return IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB()
            End Get
        End Property

        Public Function NKGDPAIFJPLONFEHNNBPGOOGJIOMFBGENPHI(ByVal index As Integer) As Boolean
            Return items.Contains(index)
        End Function

        ' Selects one body alone.
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            items.Clear()
            items.Add(index)
        End Sub

        Public Sub JNBEPEOHGDJJGFNIEBIKMOGMAIHIBILINANA()
            items.Clear()
        End Sub
    End Class

    ' Help pages, opened by name in the web-page panel.
    Public Class HelpPages
        Public Sub PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN(ByVal page As String)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.OpenPage(page)
        End Sub
    End Class

    ' The GUI root: the desktop holding the panels and windows.
    Public Class FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        Inherits Squid.Desktop

        Public NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL As New MKNNOBDPOMOMFDIOBAJODEHACJAEEEDJBDNB
        Public PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE As New POBBGBKOIJPPMNGDOFMJENGMFAFBFGPIHBFL
        Public FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO As New NKEFLDIBMPILGNEBOHEGMBABDHCABGHJGNKE
        Public AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK As New MKNNOBDPOMOMFDIOBAJODEHACJAEEEDJBDNB
        Public PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM As New ButtonWindow
        ' The add-body window is the side window's one (POBBGBKO…), under the name its callers here use.
        Public GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB As COFJGHCDEGIBFFAEANGOLHAMLCLFGLNPPFCO
        Public KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM As New ToolModeBar
        Public NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC As New TargetRowWindow, EJAFHCIIMGIKDFNILLLJNFAODLOIGCCAMBIK As New TargetHintWindow, ONKFMHAFOGMJFJGJKNKNBAFECNMPOHJGGHHI As New SingleButtonWindow, ANIONCNGAPMCMBLBGFCIONDHKMHMGMFKPAPI As New SingleButtonWindow
        Public KPDGOIBDDEJAKIJEAMOELGKBCJLDCJKBBPKN As New ScrollListWindow
        Public CBIMPFJLGCJJNOJKIDLBLKPELGAEEGKGAJNB, DOCBGINNNCJFMALBFNFNEENCADHCJBEHAHNJ As New FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN
        ' The selected body's properties tab (shown while a body is selected).
        Public PropertiesTab As New ObjectPropertiesTab
        Private ReadOnly status As New Squid.Label
        Private ReadOnly warning As New Squid.Label

        Public Sub New()
            ' The tutorial/report part draws with the manager's styles, so it is made here, once the
            ' manager exists and builds its GUI.
            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
                If .BugReportClsInstance Is Nothing Then .BugReportClsInstance = New KAOIMOHCDNCHEKJMAJGECHHNJIPIDEIKELON
            End With
            GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB = PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.POMMIHJOMLDNIFNNPLMEDKEHBEAPFMEDLGEM
            ' Each page view's mode flag names the panel its load calls go to (and picks its own texture names).
            NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.Browser.MCNJHIONBEGAJADAFLDKGDPHMIHIDDCAKEFN = True : AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.Browser.DJGNDIHFFPDMLEAEDNKOAALAFHCCENOCGFHF = True
            For Each c As Squid.Control In {CType(NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL, Squid.Control), PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE, FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO, NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC, KPDGOIBDDEJAKIJEAMOELGKBCJLDCJKBBPKN, KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM, ONKFMHAFOGMJFJGJKNKNBAFECNMPOHJGGHHI, EJAFHCIIMGIKDFNILLLJNFAODLOIGCCAMBIK, ANIONCNGAPMCMBLBGFCIONDHKMHMGMFKPAPI, CBIMPFJLGCJJNOJKIDLBLKPELGAEEGKGAJNB, DOCBGINNNCJFMALBFNFNEENCADHCJBEHAHNJ, PropertiesTab, TimeBar, status, warning}
                Controls.Add(c)
            Next
            ' The camera bar, the quick bar, the button bar and the move/rotate gizmo (Screens.Bars.vb).
            For Each c As Squid.Control In {New IFPJBDKFPLCMNMIBFJMOKBOKFPEHONIDNBNB, New AHANGJAKKCKOFLOIOPLGEIEGAGBMDPNPPDFC, New PCGGAPJPHFAPHBGGKLGELJFDHIDFIJNCKNPH, New GBAMDCLIBCIOJPFLPCKKNELCGIHMHBFGHEFJ}
                Controls.Add(c)
            Next
            ' The side window (with the add-body window) sits under the tool bar, clear of it.
            PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.Position = New Squid.Point(0, KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.Size.y)
        End Sub

        ' Shows / hides the side panel.
        Public Sub KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ()
            NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.Visible = True
        End Sub

        Public Sub PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
            NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.Visible = False
        End Sub

        ' True while the pointer is over a control of the GUI rather than the scene.
        Public Function AILBAACADPLPJFDGJKCFCBPBBCMILJAKPOKI() As Boolean
            Return HotControl IsNot Nothing AndAlso HotControl IsNot Me
        End Function

        ' Status and warning lines.
        Public Sub HNIMAHGFPADNEIFJACBHDLPGALNPCFLBFDCF(ByVal text As String)
            status.Text = text
        End Sub

        Public Sub JPCOGDJGLDNHPFBNHLDFNHLFMLNEAALMNOAJ(ByVal text As String)
            warning.Text = text
        End Sub

        ' After a resize the desktop takes the screen's size and lays the lines out along its bottom.
        Public Sub GODEFENKOOHGNDCEKMMBLNLIFNEBDAODGBDI()
            Size = New Squid.Point(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB(), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD())
            status.Size = New Squid.Point(Size.x \ 2, 20)
            status.Position = New Squid.Point(10, Size.y - 30)
            warning.Size = status.Size
            warning.Position = New Squid.Point(Size.x \ 2, Size.y - 30)
            PropertiesTab.LayoutControls()
        End Sub

        ' Brings the open windows' values up to date (the tool bar with its own update, which marks the current tool, and
        ' the side window with its own, which steps its three panels), over a copy of the list: a number box that loses
        ' its focus on a page change takes its arrows off the desktop.
        Public Sub LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
            For Each c In Controls.ToArray()
                If c Is KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM Then
                    KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.UpdateButtons()
                ElseIf c Is PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE Then
                    PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
                ElseIf c Is PropertiesTab Then
                    PropertiesTab.StepWithSelection()
                ElseIf TypeOf c Is FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN Then
                    CType(c, FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN).BaseUpdate()
                End If
            Next
        End Sub

        Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
        End Sub

        Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
            PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        End Sub
    End Class

    ' A window of three buttons the tutorial points at; MFFDHIEK… takes the marks off them.
    Public Class ButtonWindow
        Inherits ButtonRowWindow

        Public Sub New()
            MyBase.New(3)
        End Sub

        Public Function NMNBDKIFLGIIBPAPPAFGNEJBNBMNFDGJLNDG() As Squid.Control
            Return Part(0)
        End Function

        Public Function BBBNGMIGKNODHCLBKMJGGJOEMCPECIKAAJJB() As Squid.Control
            Return Part(1)
        End Function

        Public Function NCOMPGFMFPGEGNJBANNPEBEOIDEENCHCJKJL() As Squid.Control
            Return Part(2)
        End Function

        Public Sub MFFDHIEKJDHDDDEKBFBOEGBJIDPIAACGGEHO()
            For i = 0 To 2 : CType(Part(i), GuiButton).Checked = False : Next
        End Sub
    End Class

    ' The browser panel's page view under the name the manager uses.
    Partial Public Class MKNNOBDPOMOMFDIOBAJODEHACJAEEEDJBDNB
        ' The panel's page view, inner frame and page panels exist from the panel's creation; its setup (PMKLEH…) reads it.
        Public Sub New()
            Browser = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KEMLDNGMOALPJNMBKDIMLCCFDNJOIGMMJGEF
            LDPGAMNAJLPBNFJFDMBDAIFGAONDGJKENLPH = New ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO
            CBFFMEDNAAFBKNPMMNLFDOINNHKOBJJJGICB = New FOPNOIMNNALGIGELDMGBOIOLGLNIGPGODCBK
            HKMJHNGBMCMMLOEBBDMIDNAMJGFFOAOJMOAO = New MHAACHIOKAPKFDHNEBIPDFOBCOMBMAEJJEDF
            HLHFAILLDNGHLCEPKFBOLHABPOAECOEPNILO = New GKIPBKMMKHNIEJJFKHFPNJANDIMJILGMICIF
            ECCEODIFEBAMDBDFDAFGFJFAHPBICFJDALGL = New CBKJKDDABHIAFLJGOLJFKAGCIANNKEAMLJNE
            DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF = New BCHMEPEDDAOHAJJLCGINEBCNNBIHNINCKNEH
            BJJMKINKAMGJFLNHIHFHJDBCONBKPBFCOPNO = New PBDNNLDMAJOGKJHEDHJBNOAHCKKGKHBOPPDH
            BrowserCtrls = New FNKMKJOKEBKHJDHCPINOFFNDINLGLKNILGPC
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            ' The saved-list page takes the one page name the panel asks for (DMFECH…); the clipboard page its field's name.
            GAMJGPGCDFKFAPKNAPLIPOCCOEAKDFBDNNKO = New KPDANFMNLCJOMNGDOOPMEBNFENDMEIJNIHJF(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(167522))
            ADKNJMOGDIAGCPGAECIEMKIGCEDNGNBDCIHD = New HBENNJDNGMMIMMFKKHNFOGHCFPBONBKGKAOC(NameOf(ADKNJMOGDIAGCPGAECIEMKIGCEDNGNBDCIHD))
            ' The page view, title bar, inner frame and status bar sit on the panel; the pages in the inner frame.
            For Each c As Squid.Control In {CType(Browser, Squid.Control), BrowserCtrls, LDPGAMNAJLPBNFJFDMBDAIFGAONDGJKENLPH, BJJMKINKAMGJFLNHIHFHJDBCONBKPBFCOPNO}
                Controls.Add(c)
            Next
            For Each c As Squid.Control In {CType(GAMJGPGCDFKFAPKNAPLIPOCCOEAKDFBDNNKO, Squid.Control), ADKNJMOGDIAGCPGAECIEMKIGCEDNGNBDCIHD, CBFFMEDNAAFBKNPMMNLFDOINNHKOBJJJGICB, ECCEODIFEBAMDBDFDAFGFJFAHPBICFJDALGL}
                LDPGAMNAJLPBNFJFDMBDAIFGAONDGJKENLPH.GJDFPOFCIOACEHLBGPBLDDOHEAAIBMHNJLKD(c)
            Next
        End Sub
        Public Function BEDOCPPNDPBEPEAFNDGCEHLDIFKKDJNHLLFG() As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KEMLDNGMOALPJNMBKDIMLCCFDNJOIGMMJGEF
            Return Browser
        End Function
    End Class

    ' The cursor state: which pointer is shown (normal, busy, hint...) and whether it is visible.
    Public Class BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI
        Public Enum NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG
            Normal
            Hidden
            Loading
            Saving
            Crashed
            Documentation
            PRIMARY_HINT
            SECONDARY_HINT
            IMPORTANT_HINT
        End Enum

        Public Kind As NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG
        Public Shown As Boolean = True
        Public SoftwareCursor As Boolean

        Public Sub EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(ByVal k As NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG)
            Kind = k
        End Sub

        Public Sub OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()
            Kind = NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Normal
        End Sub

        Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()
        End Sub

        ' True while the state is free (normal or a hint, not busy, crashed or in the documentation): the hints
        ' and the side panel's hover act only then.
        Public Function JONHLGMBJADGGGMCPIOALKMFAENDLMOIBCDC() As Boolean
            Return Kind = NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Normal OrElse Kind >= NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.PRIMARY_HINT
        End Function

        Public Sub AEJPKIMGGLMNOAFMKJFMKNFKNBLMMHIGOEAL()
            Shown = True
        End Sub

        ' The end of a busy step (AEJPKI… starts it, its kind is set in between): the pointer is the normal one again.
        Public Sub FECNNOPEGJNMEINMFAKJEKMLDOCIAAHLBJIO()
            OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()
        End Sub

        ' Drawn by the program itself (stereo views) rather than by the system.
        Public Sub OPNONLPFDMKBEAPNLGPCJONOOLCGNENMACOP(ByVal own As Boolean)
            SoftwareCursor = own
        End Sub

        Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
            Kind = NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Normal
            Shown = True
        End Sub

        ' Re-applies the state (after a resize or a change of overlay) and draws the own pointer.
        Public Sub LOFMOONJKBKGAPOMIJMENGHBOPIKKABICHKM()
            If Shown Then Cursor.Show() Else Cursor.Hide()
        End Sub

        Public Sub OLLDCIMCCPIJBLHFCALNPKJGNJHNFCEDMLLJ()
        End Sub
    End Class

    ' The mouse buttons as the manager reads them for its panels.
    Public Class NBKALIPDJCOJJNKFNMDLPJOHLGGKNOFMNGEE
        Private pressed As Boolean

        Public Function DGPLOEEJFPBABLPEDAKOANIDFKADLHIFKMCB() As Boolean
            Return pressed
        End Function

        Public Sub JNBEPEOHGDJJGFNIEBIKMOGMAIHIBILINANA()
            pressed = False
        End Sub

        Public Sub FKHODJGLGHLNEMALMHEBNNPONOPBOHOBFHCA()
            pressed = Control.MouseButtons <> MouseButtons.None
        End Sub
    End Class

    ' Page components the manager's own code drives (its Soiling, Defl and Cnl instances); they keep
    ' only the flag it reads.
    Public Class HIGGMLACIBBJKHOBNPALGJPCOFFNMEPCOOBH
        Public FBKBELIJKMAMLBGBPGNJFEECNFOIBGDCNKOC As Boolean

        Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
            FBKBELIJKMAMLBGBPGNJFEECNFOIBGDCNKOC = False
        End Sub

        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        End Sub
    End Class

    Public Class DMMIHMBOIHFNNPPFFLNGLHJKBOOHHEDIEFLB
        Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        End Sub

        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        End Sub
    End Class

    Public Class NOGLPFACPHHOCOMKJPJKPIFGBEIGJOLGJKGP
        Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        End Sub
    End Class

    ' The hover hints under the names their callers use (a control looked up under a name its owner does not have
    ' gets no hint).
    Partial Public Class IGCURAdvanced
        Public Sub IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ByVal control As Squid.Control, ByVal hint As String, Optional ByVal secondaryHint As String = "")
            If control IsNot Nothing Then AddHint(control, hint, secondaryHint)
        End Sub

        Public Sub ToolTip(ByVal control As Squid.Control, ByVal hint As String, Optional ByVal secondaryHint As String = "")
            AddHint(control, hint, secondaryHint)
        End Sub

        Public Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(ByVal control As Squid.Control)
            RemoveHint(control)
        End Sub

        Public Sub GLNNFDCJLALGAKJGGBPKIGAODALICKBBLLAD()
            Initialize()
        End Sub
    End Class
End Namespace
