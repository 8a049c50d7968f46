' Manages two identical controls, each paired with its own driver object, and alternates which
' pair is current, plus a row control holding a color swatch that opens the Windows color dialog.
' The setup method styles both controls, adds them to one shared container and configures both
' drivers. The per-frame method then turns both controls and sets their opacity from their
' drivers. The position, size and turn accessors and most forwarding calls act only on the current
' pair, which the toggle method switches. The swatch row keeps its color in a field and raises
' events when the swatch gains focus or a new color is confirmed.
Imports Microsoft.VisualBasic
Imports System

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class IOIHCBIBMNOAEDFBEJHMOAIDHMNCKNIFJBMC
        Dim primaryTab As APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC
        Dim secondaryTab As APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC
        Dim currTab As APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC
        ''' <summary>
        ''' 0 means primaryTab with the first driver is current, 1 means secondaryTab with the
        ''' second; setup, reset and the toggle method keep this in step with currTab and
        ''' currSystem.
        ''' </summary>
        Dim CurrState As Integer
        Dim currSystem As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        Public KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

        Sub New()
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
            primaryTab = New APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC()
            secondaryTab = New APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC()
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()
            KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()
        End Sub

        ''' <summary>
        ''' Does nothing when the check on 2352 succeeds, leaving currTab and currSystem unset.
        ''' Otherwise both controls get the same style, start at opacity 0 and 100 by 100 so nothing
        ''' shows until the per-frame method runs, and both drivers get identical settings.
        ''' </summary>
        Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2352) Then
            Else
                primaryTab.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.BIIGOCBFLLGCMDMGADOLMDBOFNFJNONPEBLJ)
                primaryTab.Opacity = 0
                primaryTab.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 100)
                secondaryTab.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.BIIGOCBFLLGCMDMGADOLMDBOFNFJNONPEBLJ)
                secondaryTab.Opacity = 0
                secondaryTab.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 100)

                CurrState = 0
                currTab = primaryTab
                ' Both controls share one container, so which one is drawn on top is decided later
                ' by BIOOFF bringing the current control to the front.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.Controls.Add(primaryTab)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.Controls.Add(secondaryTab)

                DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
                DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(1.7F)
                DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.ABFJMLNOBMJJPBFEDLJMNLPMNPBGEEMLKJHJ(CType(2, NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM.AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD))
                KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
                KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(1.7F)
                KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.ABFJMLNOBMJJPBFEDLJMNLPMNPBGEEMLKJHJ(CType(2, NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM.AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD))
                currSystem = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
            End If
        End Sub

        ''' <summary>
        ''' Runs every frame on both pairs, current or not; a scales the final opacity of both.
        ''' </summary>
        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(ByVal a As Single)
            ' The increment scales with Elapsed, so an Elapsed of 0.02 adds 0.9 to each control.
            primaryTab.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed * 45.0F
            secondaryTab.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed * 45.0F
            ' Drivers update before their values are read, so opacity reflects this frame's state.
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            ' Opacity is the driver's value times a, e.g. 0.8 times 0.5 gives 0.4; a of 0 hides
            ' the control.
            primaryTab.Opacity = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * a
            secondaryTab.Opacity = KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * a
        End Sub

        ''' <summary>
        ''' Reads and writes only the current control; currTab is assigned only by setup, reset and
        ''' the toggle, so one of them must run first.
        ''' </summary>
        Public Property Position() As Squid.Point
            Get
                Return currTab.Position
            End Get
            Set(ByVal value As Squid.Point)
                currTab.Position = value
            End Set
        End Property

        Public Function MDFPFPPLBPCHINJMPJECOOGKJEPDBIMNKOAL() As Squid.Point
            Return currTab.Size
        End Function
        Public Sub EKKNHHBIHODGDCCLFAEMMOBMCCKECBOCHGKI(ByVal a As Squid.Point)
            currTab.Size = a
        End Sub

        Public Function JKCLDIPKDHBCEELGJDLBPBNIPFPFKCIELFFG() As Single
            Return currTab.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK
        End Function
        Public Sub GALCGBKJOIKILCCDAGEJPNCDBHMMCIKDONFE(ByVal a As Single)
            currTab.DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK = a
        End Sub

        ''' <summary>
        ''' Applies to both drivers regardless of which pair is current.
        ''' </summary>
        Public Sub PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        End Sub

        ''' <summary>
        ''' Resets both drivers, then runs one frame with a of 0 so both controls go fully
        ''' transparent. That frame still adds one Elapsed step of turn. The primary pair becomes
        ''' current again.
        ''' </summary>
        Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(0)
            CurrState = 0
            currTab = primaryTab
            currSystem = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
        End Sub

        Public Sub LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            currSystem.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        End Sub

        ''' <summary>
        ''' Forwards to the current driver and raises the current control above the other one in the
        ''' shared container.
        ''' </summary>
        Public Sub BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
            currSystem.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
            currTab.BringToFront()
        End Sub

        ''' <summary>
        ''' Combined value of both drivers, e.g. 0.3 plus 0.6 gives 0.9, so it stays above zero
        ''' while either driver reports above zero.
        ''' </summary>
        Public Function MMAIELCNJPCEILKPGIPNIKDJMANCFCDBGOKC() As Single
            Return DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() + KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        End Function

        ''' <summary>
        ''' Swaps the current pair and sends the pair being left the same call PCIJCA sends to both;
        ''' two calls in a row return to state 0.
        ''' </summary>
        Public Sub JOKCBEFABOCIKIJOHDDIFFCKHADEDLHIAMHP()
            Select Case CurrState 'Update current tab
                Case 0
                    currTab = secondaryTab
                    currSystem = KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF
                    CurrState = 1
                    DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
                Case 1
                    currTab = primaryTab
                    currSystem = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK
                    CurrState = 0
                    KNLMAAHELCAMELEIBIHGMCLCPDOHMBJHCOPF.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            End Select
        End Sub

    End Class

    Partial Public Class HMAOEPHCFBFDMANJELFLGAEBBBKAACPKDHBI
        Inherits IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA

        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below bind to the swatch's focus and click
        ''' events.
        ''' </summary>
        Private WithEvents _ColorSwab As OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI
        ''' <summary>
        ''' Stays Nothing until the color setter runs; the click handler reads it, so the setter
        ''' must be called before the swatch can be clicked.
        ''' </summary>
        Private swabColor As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL

        Public Delegate Sub CMOMNKGGLLMGJCGCPIFOAEOHGNLPGPLCABBB(ByVal sender As Squid.Control)
        Public Delegate Sub GPJMHJBJOANDOGELJPHDEIDJFGHPEEFJOGIN(ByVal cnt As Squid.Control)

        Public Event HNGDIHELEANJCFDIAEHPIBJCGIFPEIGECHFG As CMOMNKGGLLMGJCGCPIFOAEOHGNLPGPLCABBB
        Public Event PKHLIGGMMDICPKNHKKHLPINKKDFIENNILFDN As GPJMHJBJOANDOGELJPHDEIDJFGHPEEFJOGIN

        ''' <summary>
        ''' Places a 20 by 20 swatch at the left edge of a 100 by 20 row.
        ''' </summary>
        Sub New()
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
            _ColorSwab = New OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI()
            MHLFDAHOLHPHNAINCBBHMKCPLKHHHCFCGJOH(_ColorSwab)
            Controls.Add(_ColorSwab)
            _ColorSwab.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, 20)
            _ColorSwab.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            Me.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 20)
            ' The row itself cannot take focus but the swatch can, so focus events come from the
            ' swatch and are re-raised by ColorSwab_GotFocus.
            Me.AllowFocus = False
            _ColorSwab.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.BILNNKMJGDBPCACHNEECMCIEDFIONKIDDEMA)
            _ColorSwab.AllowFocus = True
            InitSwab()
        End Sub

        Private Sub InitSwab()
        End Sub

        ''' <summary>
        ''' Switches the swatch to another style and stops it from raising events, so after this
        ''' neither the focus nor the click handler fires.
        ''' </summary>
        Public Sub ODOIJKOBPGGGINJEFNILBALGBKCIBIDOLKPM()
            _ColorSwab.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.AMLBFPCAPABHJOGDECILMMCEJGFHPOAHMFJP)
            _ColorSwab.NoEvents = True
        End Sub

        Public Function FIBCAELFFBBFJAIKHDCDMCIGPMHGMJLJOMLD() As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
            Return swabColor
        End Function

        ''' <summary>
        ''' Stores the color and pushes it to the swatch, so the field and the swatch's display
        ''' always change together.
        ''' </summary>
        Public Sub MLCIFJCOMAELNJGMAEBHPMJEJNHEGNLELDCP(ByVal a As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL)
            swabColor = a
            _ColorSwab.KMODOENCFLJKBNMCDDAKBBOGOJHNOLKFOGLE(swabColor)
        End Sub

        Private Sub ColorSwab_GotFocus(ByVal a As Squid.Control) Handles _ColorSwab.OnGotFocus
            RaiseEvent PKHLIGGMMDICPKNHKKHLPINKKDFIENNILFDN(a)
        End Sub

        ''' <summary>
        ''' Opens the dialog fully expanded and preset to the current color. Only an OK result
        ''' stores the new color and raises the change event; a cancel leaves the color unchanged.
        ''' </summary>
        Private Sub ColorSwab_MouseClick(ByVal a As Squid.Control) Handles _ColorSwab.OnMouseClick
            Dim dlog As New ColorDialog()
            dlog.Color = swabColor.MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC() 'Load the current color
            dlog.FullOpen = True
            'Show the Dialog
            If dlog.ShowDialog() = DialogResult.OK Then
                Me.MLCIFJCOMAELNJGMAEBHPMJEJNHEGNLELDCP(New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(dlog.Color))
                RaiseEvent HNGDIHELEANJCFDIAEHPIBJCGIFPEIGECHFG(a)
            End If
            ' Set whether or not the dialog was confirmed.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.FCHOOBJBEPHNHLPLCJEKKOOPPILJDFKIJDDB = True
        End Sub
    End Class

End Namespace
