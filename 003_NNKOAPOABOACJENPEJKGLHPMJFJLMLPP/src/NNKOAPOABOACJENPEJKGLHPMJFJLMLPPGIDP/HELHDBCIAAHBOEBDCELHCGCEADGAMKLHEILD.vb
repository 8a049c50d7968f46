' Ties an editor's side panel, its pages and its mouse hit-testing to a set of collaborator
' objects, and runs them once per frame. Initialize must run first: it calls methods on the
' collaborator fields, which must already be assigned, and then replaces UIClsInstance with a new
' instance. Many members read and write state through
' DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK rather than Me. The
' code treats that object as an instance of this class, since it calls the private LoadPage on it,
' so panel flags are shared through it. UpdateFrame and DrawUI drive per-frame work, and the
' remaining members flip flags, open pages or show text.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

    ''' <summary>
    ''' Adjust is the only value with extra handling: leaving it through ActiveTool makes an
    ''' additional input call. None counts as inactive in IsToolActive unless ToolForced is set.
    ''' </summary>
    Public Enum EditTool
        None = 0
        Add = 1
        Remove = 2
        Adjust = 3
    End Enum

    ''' <summary>
    ''' Possible results of GetPanelHit. SecondButton is also what it returns when its opening check
    ''' passes.
    ''' </summary>
    Public Enum PanelHit
        Panel = 0
        Outside = 1
        FirstButton = 2
        SecondButton = 3
    End Enum

    ''' <summary>
    ''' The collaborator fields are public and assigned from outside. Initialize calls into the
    ''' state, input, cursor, deflection, soiling, Cnl and physics instances, so those must be set
    ''' before it runs. UIClsInstance alone is created by Initialize.
    ''' </summary>
    Public CnlClsInstance As NOGLPFACPHHOCOMKJPJKPIFGBEIGJOLGJKGP
    Public DeflClsInstance As DMMIHMBOIHFNNPPFFLNGLHJKBOOHHEDIEFLB
    Public SoilingClsInstance As HIGGMLACIBBJKHOBNPALGJPCOFFNMEPCOOBH
    Public UIClsInstance As FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
    Public BugReportClsInstance As KAOIMOHCDNCHEKJMAJGECHHNJIPIDEIKELON
    Public InputClsInstance As GAKDAHEEHBPCABHOHLJCIPHJHCIKLPLHNCCI
    Public PhysicsClsInstance As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    ''' <summary>
    ''' Width in pixels of the border band used by IsMouseNearEdge. For a 1280-pixel-wide screen, x
    ''' below 50 or x of 1230 or more counts as near the edge.
    ''' </summary>
    Public Const ScreenEdgeMargin As Integer = 50
    ''' <summary>
    ''' Added to PanelBaseWidth in PanelOffset, giving an offset of 250 + 10 = 260 while the panel
    ''' condition holds.
    ''' </summary>
    Public Const PanelPadding As Integer = 10

    ''' <summary>
    ''' OpenPage sets this to True when a different page replaces one already open, and to False
    ''' when it opens the panel fresh. HandleBack picks its branch from this flag.
    ''' </summary>
    Public PageSwitchPending As Boolean
    Public DebugDraw As Boolean

    ''' <summary>
    ''' UpdateOverlay takes its first branch only when both this and _OverlayRequested are True.
    ''' UpdatePanelHover and HidePanelIfInactive also read both through the shared instance.
    ''' </summary>
    Private _OverlayEnabled As Boolean
    Private _OverlayRequested As Boolean
    Private _DeflectionMode As Boolean
    Private _Doc3DMode As Boolean
    Private _DrawCliffColors As Boolean
    Private ForceInvisibleNodes As Boolean

    ''' <summary>
    ''' Changed only through ActiveTool, so the extra call made when leaving Adjust and the state
    ''' notification are not skipped.
    ''' </summary>
    Private _ActiveTool As EditTool

    Public CursorClsInstance As NBKALIPDJCOJJNKFNMDLPJOHLGGKNOFMNGEE
    Private _ActiveSlot As Integer
    Private _MouseOverUI As Boolean
    Private _PanelWidth As Single
    Private _ScreenWidth As Single
    ''' <summary>
    ''' Holds the width seen when OnResize last ran, so UpdateFrame calls OnResize once per change.
    ''' It starts at 0, so the first qualifying frame after Initialize resizes unless the width is
    ''' 0.
    ''' </summary>
    Private _LastScreenWidth As Single
    Private _LastChangeFrame As Integer

    Public StateClsInstance As BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI
    Private MemoryUsage As String
    Private UptimeString As String

    Private _DocMode As Boolean
    Public DocRequested As Boolean
    ''' <summary>
    ''' Both these backing fields and their properties are public, and the properties add no side
    ''' effects, so writing the field directly behaves the same as using the property.
    ''' </summary>
    Public _MenuScreenOpen As Boolean
    Public _OptionsScreenOpen As Boolean
    Private _DevMode As Boolean

    Public HadError As Boolean
    ''' <summary>
    ''' When True, IsToolActive reports True even while ActiveTool is None.
    ''' </summary>
    Public ToolForced As Boolean

    Private BeenConfirmed As Boolean
    Public BuildState As Integer

    Public Property OptionsScreenOpen() As Boolean
        Get
            Return _OptionsScreenOpen
        End Get
        Set(ByVal a As Boolean)
            _OptionsScreenOpen = a
        End Set
    End Property

    Public Property MenuScreenOpen() As Boolean
        Get
            Return _MenuScreenOpen
        End Get
        Set(ByVal a As Boolean)
            _MenuScreenOpen = a
        End Set
    End Property

    Public Property DevMode() As Boolean
        Get
            Return _DevMode
        End Get
        Set(ByVal a As Boolean)
            _DevMode = a
        End Set
    End Property

    Public Property DocMode() As Boolean
        Get
            Return _DocMode
        End Get
        Set(ByVal a As Boolean)
            _DocMode = a
        End Set
    End Property

    ''' <summary>
    ''' Moves the state object to Crashed first, then passes the "audio crash" name with 0.3 and
    ''' False to a shared helper.
    ''' </summary>
    Public Sub ReportCrash()

        StateClsInstance.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Crashed)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ELOKMKFNKIDFMCDLODGBACLBILDNOJOPFAOM.EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI("audio crash", 0.3F, False)
    End Sub

    ''' <summary>
    ''' Counterpart of ReportCrash: returns the state object to Normal, then runs one more state
    ''' call and one call on the shared helper, in that order.
    ''' </summary>
    Public Sub ResetToNormal()

        StateClsInstance.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Normal)
        StateClsInstance.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ELOKMKFNKIDFMCDLODGBACLBILDNOJOPFAOM.IPAOIKJHIJFOODEBFBLJMPKDOINEGHHGCMNF()
    End Sub

    ''' <summary>
    ''' Hit-tests a point against the panel and its two buttons, and sets each button's Squid
    ''' ControlState as a side effect. Traced: outside the panel gives both buttons Default and
    ''' Outside. Over the first button with any positive buttonState gives that button Hot and
    ''' FirstButton. Over the second button with buttonState exactly 1 gives that button Hot, then
    ''' falls through to SecondButton. Any other point inside gives Panel. Example: buttonState 2
    ''' over the second button returns Panel, while the same state over the first returns
    ''' FirstButton.
    ''' </summary>
    Public Function GetPanelHit(ByVal x As Integer, ByVal y As Integer, ByVal buttonState As Integer) As PanelHit

        ' When this call with 2884 returns True, the whole hit test is skipped, only the first
        ' button is reset, and the result is SecondButton.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2884) Then

            ' Visibility is read through the shared instance, while the bounds below are read
            ' through this object's own UIClsInstance.
            If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.Visible Then
                Return PanelHit.Outside
            End If

            With UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL

                If Not IsPointInRect(x, y, .Location, .Size) Then
                    .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI().State = Squid.ControlState.Default
                    .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM().State = Squid.ControlState.Default
                    Return PanelHit.Outside
                End If

                ' Uses And rather than AndAlso, so both operands are always evaluated. Only the
                ' rectangle test has a side-free cost here.
                If IsPointInRect(x, y, .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI().Location, .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI().Size) And buttonState > 0 Then
                    .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI().State = Squid.ControlState.Hot
                    .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM().State = Squid.ControlState.Default
                    Return PanelHit.FirstButton
                End If

                ' The negated test sends every point that is not on the second button with
                ' buttonState = 1 to Panel. That includes points on the second button with other
                ' button states.
                If Not (IsPointInRect(x, y, .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM().Location, .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM().Size) And buttonState = 1) Then
                    .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI().State = Squid.ControlState.Default
                    .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM().State = Squid.ControlState.Default
                    Return PanelHit.Panel
                End If

                .DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.BKHDOHKEGPCHCABKFNBOJPOHIJCGFIGEFCCM().State = Squid.ControlState.Hot
            End With
        End If

        ' Reached either from the bypass at the top or after the second button was set Hot. In
        ' both cases the first button is left Default.
        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.DFEOMJEILELBMINKPPJENALDHJANIKOCHNGF.KBMCNHDLOMPGAJEEGPBIMNHBCLKMAMEIFKOI().State = Squid.ControlState.Default
        Return PanelHit.SecondButton
    End Function

    ''' <summary>
    ''' Returns True at the first control whose bounds contain the mouse, checking in a fixed order.
    ''' It returns True outright when the check with 2888 passes.
    ''' KPDGOIBDDEJAKIJEAMOELGKBCJLDCJKBBPKN counts only while
    ''' FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO.DIEDOKFOCPFHOOOEHKGLCEJOBJIFAKPOJLCN() is True. Edges
    ''' are inclusive, as in IsMouseInRect.
    ''' </summary>
    Public Function IsMouseOverControls() As Boolean

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2888) Then
            Return True
        End If

        With UIClsInstance.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC
            If IsMouseInRect(.Location, .Size) Then
                Return True
            End If
        End With

        With UIClsInstance.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM
            If IsMouseInRect(.Location, .Size) Then
                Return True
            End If
        End With

        With UIClsInstance.ANIONCNGAPMCMBLBGFCIONDHKMHMGMFKPAPI
            If IsMouseInRect(.Location, .Size) Then
                Return True
            End If
        End With

        If IsMouseInRect(UIClsInstance.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.Location, UIClsInstance.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.Size) Then
            Return True
        End If
        If IsMouseInRect(UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.Location, UIClsInstance.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.Size) Then
            Return True
        End If

        ' AndAlso skips the bounds test entirely when the first condition is False.
        If UIClsInstance.FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO.DIEDOKFOCPFHOOOEHKGLCEJOBJIFAKPOJLCN() AndAlso IsMouseInRect(UIClsInstance.KPDGOIBDDEJAKIJEAMOELGKBCJLDCJKBBPKN.Location, UIClsInstance.KPDGOIBDDEJAKIJEAMOELGKBCJLDCJKBBPKN.Size) Then
            Return True
        End If

        If IsMouseInRect(UIClsInstance.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.Location, UIClsInstance.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.Size) Then
            Return True
        End If
        If IsMouseInRect(UIClsInstance.CBIMPFJLGCJJNOJKIDLBLKPELGAEEGKGAJNB.Location, UIClsInstance.CBIMPFJLGCJJNOJKIDLBLKPELGAEEGKGAJNB.Size) Then
            Return True
        End If
        If IsMouseInRect(UIClsInstance.FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO.Location, UIClsInstance.FGFAIEJIJELPDBNABKMKNEHDHAMKIIAGLMPO.Size) Then
            Return True
        End If
        If IsMouseInRect(UIClsInstance.ONKFMHAFOGMJFJGJKNKNBAFECNMPOHJGGHHI.Location, UIClsInstance.ONKFMHAFOGMJFJGJKNKNBAFECNMPOHJGGHHI.Size) Then
            Return True
        End If
        If IsMouseInRect(UIClsInstance.EJAFHCIIMGIKDFNILLLJNFAODLOIGCCAMBIK.Location, UIClsInstance.EJAFHCIIMGIKDFNILLLJNFAODLOIGCCAMBIK.Size) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses the same mouse point as IsMouseInRect. The right and bottom bounds come from two
    ''' screen-size calls, and the first of these also feeds ScreenWidth in Initialize. The low
    ''' edges are exclusive and the high ones inclusive: with width 1280, x = 49 and x = 1230 return
    ''' True, and x = 50 returns False.
    ''' </summary>
    Public Function IsMouseNearEdge() As Boolean

        Dim margin As Integer

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2892) Then
            Return True
        End If

        margin = ScreenEdgeMargin

        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM
            ' Or is not short-circuit, so both comparisons run. Either side alone is enough to
            ' return True.
            If .x >= DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB() - margin Or .x < 0 + margin Then
                Return True
            End If

            If .y >= DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD() - margin Or .y < 0 + margin Then
                Return True
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' Runs only when the check with 2896 passes and the soiling flag is False. It calls
    ''' KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ, the call UpdateOverlay makes when both overlay flags
    ''' are set, only while the mouse is over controls, the state is active, the main control
    ''' condition holds and the shared flag is off. Otherwise it may call
    ''' PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ, UpdateOverlay's other call.
    ''' </summary>
    Public Sub UpdatePanelHover()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2896) AndAlso Not SoilingClsInstance.FBKBELIJKMAMLBGBPGNJFEECNFOIBGDCNKOC Then
            Dim overControls As Boolean = IsMouseOverControls()
            Dim stateActive As Boolean = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.StateClsInstance.JONHLGMBJADGGGMCPIOALKMFAENDLMOIBCDC()

            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
                If overControls And stateActive Then
                    If .UIClsInstance.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BDJPEENKKPCCLMFOACPMCBICKLBOEDEDMGCF() And Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JODFMLCDOFPMMHELNLJMONPNMJIDGAIPFLEF Then
                        .UIClsInstance.KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ()
                    End If
                ElseIf Not stateActive And (Not .OverlayEnabled Or Not .OverlayRequested) Or Not overControls Then
                    .UIClsInstance.PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same condition as the ElseIf in UpdatePanelHover without the mouse part. It needs no
    ''' numbered check, only the soiling flag to be off.
    ''' </summary>
    Public Sub HidePanelIfInactive()

        If Not SoilingClsInstance.FBKBELIJKMAMLBGBPGNJFEECNFOIBGDCNKOC Then
            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
                Dim stateActive As Boolean = .StateClsInstance.JONHLGMBJADGGGMCPIOALKMFAENDLMOIBCDC()
                If Not stateActive And (Not .OverlayEnabled Or Not .OverlayRequested) Then
                    .UIClsInstance.PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs under the check with 2900 and a False soiling flag, and picks the first matching of
    ''' three cases. Either of two control conditions together with the cursor call returning True
    ''' leads to KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ. If the cursor call is False and
    ''' _OverlayEnabled is off, the indexed entries decide.
    ''' </summary>
    Public Sub UpdatePanelClick()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2900) AndAlso Not SoilingClsInstance.FBKBELIJKMAMLBGBPGNJFEECNFOIBGDCNKOC Then
            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
                If .UIClsInstance.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BDJPEENKKPCCLMFOACPMCBICKLBOEDEDMGCF() And .CursorClsInstance.DGPLOEEJFPBABLPEDAKOANIDFKADLHIFKMCB() Then
                    .UIClsInstance.KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ()
                ElseIf .UIClsInstance.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BDJPEENKKPCCLMFOACPMCBICKLBOEDEDMGCF() And .CursorClsInstance.DGPLOEEJFPBABLPEDAKOANIDFKADLHIFKMCB() Then
                    .UIClsInstance.KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ()
                ElseIf Not .CursorClsInstance.DGPLOEEJFPBABLPEDAKOANIDFKADLHIFKMCB() AndAlso Not _OverlayEnabled Then
                    ' Index 1 or 2 of the shared list having its flag set, together with the main
                    ' control condition, picks the KAIF call. Every other case here picks PCIJ.
                    If (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH Or DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(2).AGMMICOALJMGBEDNNKHCLKKMPKCEOPJEPFBH) And .UIClsInstance.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BDJPEENKKPCCLMFOACPMCBICKLBOEDEDMGCF() Then
                        UIClsInstance.KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ()
                    Else
                        UIClsInstance.PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The only place this class pairs KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ with the state call
    ''' LOFMOONJKBKGAPOMIJMENGHBOPIKKABICHKM. OnResize makes that same state call.
    ''' </summary>
    Private Sub UpdateOverlay()

        If _OverlayEnabled And _OverlayRequested Then
            UIClsInstance.KAIFPIPOKCAOCGKFBDFIIFGPMDKKKIFMPGBJ()
            StateClsInstance.LOFMOONJKBKGAPOMIJMENGHBOPIKKABICHKM()
        Else
            UIClsInstance.PCIJCACPOPPCGGGBDBJLIIFALGFLHCJDHAGJ()
        End If
    End Sub

    ''' <summary>
    ''' When the condition is False the Get ends without a Return, and Visual Basic then returns the
    ''' default, False.
    ''' </summary>
    Public ReadOnly Property IsMainPanelHovered() As Boolean
        Get
            If UIClsInstance.NIMBHGFDMKBLEKHIABEPELIHKLGHBEKKCNLC.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK() Then
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike OverlayRequested, the setter reruns UpdateOverlay on every assignment, including an
    ''' unchanged value, and ignores the soiling flag.
    ''' </summary>
    Public Property OverlayEnabled() As Boolean
        Get
            Return _OverlayEnabled
        End Get
        Set(ByVal a As Boolean)
            _OverlayEnabled = a
            UpdateOverlay()
        End Set
    End Property

    Public Property OverlayRequested() As Boolean
        Get
            Return _OverlayRequested
        End Get
        Set(ByVal a As Boolean)
            ' Assigning the current value does nothing. While the soiling flag is True the new
            ' value is stored but UpdateOverlay is not called, so later readers see a flag the UI
            ' has not yet reflected.
            If a <> _OverlayRequested Then
                _OverlayRequested = a
                If Not SoilingClsInstance.FBKBELIJKMAMLBGBPGNJFEECNFOIBGDCNKOC Then
                    UpdateOverlay()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Switching away from Adjust to any other tool first calls the input helper with True. The
    ''' state object is notified on every assignment, even when the tool is unchanged.
    ''' </summary>
    Public Property ActiveTool() As EditTool
        Get
            Return _ActiveTool
        End Get
        Set(ByVal a As EditTool)
            If _ActiveTool <> a AndAlso _ActiveTool = EditTool.Adjust Then
                InputHelpers.CNOJNGCCPJNFCIMLDMGAMEDFOAIIKIGMODAN(True)
            End If
            _ActiveTool = a
            StateClsInstance.OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()
        End Set
    End Property

    ''' <summary>
    ''' Example: None with ToolForced False returns False. None with ToolForced True, or any other
    ''' tool, returns True.
    ''' </summary>
    Public ReadOnly Property IsToolActive() As Boolean
        Get
            If _ActiveTool = EditTool.None And Not ToolForced Then
                Return False
            End If
            Return True
        End Get
    End Property

    Public ReadOnly Property IsMouseOverUI() As Boolean
        Get
            Return _MouseOverUI
        End Get
    End Property

    Public Sub Confirm()
        BeenConfirmed = True
    End Sub

    ''' <summary>
    ''' On a change, the old slot goes to one call and the new slot to another. The second call runs
    ''' on every assignment. Example: 2 to 5 calls FEGEAMABADBCNKAADNMEMKGEKIHIHGEDHNKO(2), then
    ''' PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(5). Setting 5 again calls only
    ''' PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(5).
    ''' </summary>
    Public Property ActiveSlot() As Integer
        Get
            Return _ActiveSlot
        End Get
        Set(ByVal a As Integer)
            If _ActiveSlot <> a Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.JKPHIAHKEFKGKOAGDKPAMDFEBGCFJKOEHOIB.FEGEAMABADBCNKAADNMEMKGEKIHIHGEDHNKO(_ActiveSlot)
            End If
            _ActiveSlot = a
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.JKPHIAHKEFKGKOAGDKPAMDFEBGCFJKOEHOIB.PKKEDFIALIFGCCHNOIGDCIOABEPMMKGHONMK(_ActiveSlot)
        End Set
    End Property

    ''' <summary>
    ''' Sets the current page to Soiling and stamps the frame count into the shared instance's
    ''' LastChangeFrame, so readers can tell when the switch happened.
    ''' </summary>
    Public Sub OpenSoilingPage()

        Dim previousPage As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.FCEHGJINNFBPHKGJJDIGMFDAHJEGJPBKMPDP(EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Soiling)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LastChangeFrame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount
    End Sub

    Public Property ScreenWidth() As Single
        Get
            Return _ScreenWidth
        End Get
        Set(ByVal value As Single)
            _ScreenWidth = value
        End Set
    End Property

    Public Property PanelWidth() As Single
        Get
            Return _PanelWidth
        End Get
        Set(ByVal value As Single)
            _PanelWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Fixed base width. PanelOffset adds PanelPadding to it.
    ''' </summary>
    Public ReadOnly Property PanelBaseWidth As Integer
        Get
            Return 250
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 before Initialize has created UIClsInstance, so callers can ask early without a
    ''' null error. Otherwise it returns 260 while the panel condition holds, and 0 when it does
    ''' not.
    ''' </summary>
    Public ReadOnly Property PanelOffset As Integer
        Get

            If UIClsInstance Is Nothing Then Return 0

            If UIClsInstance.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK() Then
                Return (PanelBaseWidth() + PanelPadding)
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Clears the flag that UpdateFrame tests before calling this method, so the next frame does
    ''' not reopen the screen. ShowDialog blocks until the form closes, so Dispose and the two flag
    ''' writes run only after it is dismissed. TopMost is set only when the screen call returns
    ''' True.
    ''' </summary>
    Public Sub ShowWaitingScreen()

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JHHPMOMNFHDDHIMAEOBIHGEMHADEOAKEINCK = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.MEKHCGEDIHNCCIEPBDDEFJMNELAAAHGAHNJG()
        Dim WaitingScreenClsInstance As New KJCJJEOJKICPNHMHFOJEGGDGJBHPPIPLIJOC

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() Then
            WaitingScreenClsInstance.TopMost = True
        End If

        WaitingScreenClsInstance.ShowDialog()
        WaitingScreenClsInstance.Dispose()

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NIJCDIMIFPJILGJABEGGHGIBJHIBOMNLCGGK = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.FCHOOBJBEPHNHLPLCJEKKOOPPILJDFKIJDDB = True
    End Sub

    ''' <summary>
    ''' With a switch pending, makes the panel's pending-switch call. Otherwise, if the panel
    ''' condition holds, makes the same call OpenPage uses to close an already shown page.
    ''' </summary>
    Public Sub HandleBack()

        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
            If .PageSwitchPending Then
                .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.DPPNBBOKEGNDAHOAKFCJDDPIIFLEEOPJKEGE()
            ElseIf .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.LJJJLGJADLJDNLCACHBLOHHPNDPIKPHOJENI() Then
                .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.BJBOCOPJAKNKEJNIMFFEDCGHHOAKJBPLGJCN()
            End If
        End With
    End Sub

    ''' <summary>
    ''' If the panel condition already holds, a different page name loads with PageSwitchPending
    ''' set. The same name closes the panel when closeIfSame is True and is otherwise ignored. If
    ''' the condition does not hold, it forces the shared focus flag on, clears PageSwitchPending,
    ''' loads the page, then makes the panel call OpenPanel uses, passing resetConsole.
    ''' </summary>
    Public Sub OpenPage(ByVal a As String, Optional ByVal closeIfSame As Boolean = True, Optional ByVal resetConsole As Boolean = False)

        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
            If .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.LJJJLGJADLJDNLCACHBLOHHPNDPIKPHOJENI() Then
                If .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.AEPDIMBEEGPHGBJLBBOCKFIMKIIFCOILEIHG() <> a Then
                    .PageSwitchPending = True
                    .LoadPage(a)
                ElseIf closeIfSame Then
                    .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.BJBOCOPJAKNKEJNIMFFEDCGHHOAKJBPLGJCN()
                End If
            Else
                ' changePage is False, so the page argument is ignored. Only forceOpen takes
                ' effect and sets the shared flag to True.
                .SyncDocumentationFocus(False, EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.None, True, False, False, False)
                .PageSwitchPending = False
                .LoadPage(a)
                .UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.GFCMGKOMCJKDOOILLHIOGDLBACLCCDHHIDOE(resetConsole)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Puts the state object into Documentation before handing the page name to the panel's child.
    ''' The follow-up panel call then runs on the loaded page.
    ''' </summary>
    Private Sub LoadPage(ByVal a As String)

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.StateClsInstance.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Documentation)
        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.BEDOCPPNDPBEPEAFNDGCEHLDIFKKDJNHLLFG().GNHLINELHCJPNNLNFEFCOBNEMDLIDJKLCDCB(a)
        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.NEOLBAOEOGPAFLLANNKAJPCKIDNHNMEHFBKB()
    End Sub

    ''' <summary>
    ''' Public route to LoadPage. It skips the open and close logic of OpenPage and leaves
    ''' PageSwitchPending unchanged.
    ''' </summary>
    Public Sub ShowPage(ByVal a As String)
        LoadPage(a)
    End Sub

    Public Sub RefreshPages()

    End Sub

    Public Property LastChangeFrame() As Integer
        Get
            Return _LastChangeFrame
        End Get
        Set(ByVal value As Integer)
            _LastChangeFrame = value
        End Set
    End Property

    ''' <summary>
    ''' Clears DocMode and DocRequested on the shared instance before the UI call, so both are
    ''' already False when that call runs.
    ''' </summary>
    Public Sub CloseDocumentation()

        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
            .DocMode = False
            .DocRequested = False
            .UIClsInstance.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        End With
    End Sub

    ''' <summary>
    ''' Passes the text on first, then makes the UI call, so the UI call runs after the text has
    ''' been set.
    ''' </summary>
    Public Sub SetStatusText(ByVal a As String)

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NGBHGFCAGEAFNMPIBFGEDGOHBKAODFMGNEKF.LHMJDDCJPAECMMBOIGLOIOAJMCAFECPNGNAC(a)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
    End Sub

    ''' <summary>
    ''' Order matters: the state object and input set up before the UI object exists, the UI object
    ''' exists before the cursor and panels are set up, and ScreenWidth is recorded before the
    ''' dependent instances run their setup. Because _LastScreenWidth is still 0, the first frame
    ''' through UpdateFrame's main branch calls OnResize.
    ''' </summary>
    Public Sub Initialize()

        StateClsInstance.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        ' The theme's styles are registered before the controls that take them are made.
        InputClsInstance.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()

        UIClsInstance = New FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN()

        Squid.GUI.DoubleClickSpeed = 0

        CursorClsInstance.JNBEPEOHGDJJGFNIEBIKMOGMAIHIBILINANA()

        UIClsInstance.ShowCursor = False

        ' Same width source as the right-edge bound in IsMouseNearEdge.
        ScreenWidth = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB()
        DeflClsInstance.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        SoilingClsInstance.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        CnlClsInstance.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()

        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        UIClsInstance.AEIFACIAEIOJDKNJFJAEBBFDNFPEFHGMBEPK.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        StartTutorials()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PhysicsClsInstance.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PhysicsClsInstance.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
    End Sub

    Public Sub UpdateUI()
        UIClsInstance.Update()
    End Sub

    ''' <summary>
    ''' Adjusts only the two shared flags JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG and
    ''' OFPIBDINDAFNKMNKEHCAAFHHEKCCFEDOBJMG and never changes the current page. It does nothing
    ''' when the check with 2908 passes. Later steps override earlier ones: resetFocus clears both,
    ''' ResetToDefaultTab sets both, forceOpen sets the first, and restoreFocus copies the second
    ''' into the first unless the page is Crops or Cleaning.
    ''' </summary>
    Public Sub SyncDocumentationFocus(ByVal changePage As Boolean, ByVal page As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE, ByVal forceOpen As Boolean, ByVal restoreFocus As Boolean, Optional ByVal resetFocus As Boolean = False, Optional ByVal ResetToDefaultTab As Boolean = False)

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2908) Then

            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH

                If resetFocus Then
                    .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
                    .OFPIBDINDAFNKMNKEHCAAFHHEKCCFEDOBJMG = False
                End If

                If ResetToDefaultTab Then
                    .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
                    .OFPIBDINDAFNKMNKEHCAAFHHEKCCFEDOBJMG = True
                End If

                If forceOpen Then
                    .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
                End If

                ' This copy can undo forceOpen. With forceOpen and restoreFocus both set and the
                ' second flag False, the first ends False.
                If restoreFocus AndAlso (Not (.OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM() = EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Crops) And Not (.OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM() = EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Cleaning)) Then
                    .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = .OFPIBDINDAFNKMNKEHCAAFHHEKCCFEDOBJMG
                End If

                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DBHIBOLICFMDDAMBCDFNFFJIDINHCDPPNLAB.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() And resetFocus Then
                    UIClsInstance.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.MFFDHIEKJDHDDDEKBFBOEGBJIDPIAACGGEHO()
                End If

                ' Page rules apply only for a different target. Leaving Soiling copies the second
                ' flag into the first. Leaving Crops or Cleaning sets the first True, except
                ' between those two. Example: Crops to Cleaning changes nothing, while Crops to
                ' Soiling sets it True.
                If changePage AndAlso page <> .OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM() Then

                    Select Case .OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM()

                        Case EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Soiling

                            .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = .OFPIBDINDAFNKMNKEHCAAFHHEKCCFEDOBJMG

                        Case EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Crops

                            If page <> EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Cleaning Then
                                .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
                            End If

                        Case EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Cleaning

                            If page <> EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Crops Then
                                .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
                            End If
                    End Select
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the current page is Soiling. It passes a message from
    ''' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158324), clears a shared flag, then applies
    ''' SyncDocumentationFocus's leaving-Soiling rule. That copies the second flag into the first
    ''' unless a is Soiling itself.
    ''' </summary>
    Public Sub SwitchFromSoilingPage(ByVal a As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE)

        Dim CheckedState As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM()

        If CheckedState = EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Soiling Then

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158324), False)

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BHFJOHJBBBCGHCFNGAKODHMPPECCJDBNEEPF = False

            SyncDocumentationFocus(True, a, False, False, False, False)
        End If

    End Sub

    Public Sub RefreshDocumentation()

    End Sub

    ''' <summary>
    ''' Uses a different panel call from OpenPanel. OpenPanel's call is the one OpenPage makes on a
    ''' fresh open.
    ''' </summary>
    Public Sub ShowPanel(Optional ByVal ResetConsole As Boolean = False)

        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.GECPJDNCEOJJMIPHFDPHNCFOFAMGLOLDLCIA(ResetConsole)
    End Sub

    Public Sub OpenPanel(Optional ByVal ResetConsole As Boolean = False)

        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.GFCMGKOMCJKDOOILLHIOGDLBACLCCDHHIDOE(ResetConsole)
    End Sub

    ''' <summary>
    ''' Clears both message slots that ShowStatus and ShowWarning write.
    ''' </summary>
    Public Sub ClearMessages()

        UIClsInstance.HNIMAHGFPADNEIFJACBHDLPGALNPCFLBFDCF("")
        UIClsInstance.JPCOGDJGLDNHPFBNHLDFNHLFMLNEAALMNOAJ("")
    End Sub

    ''' <summary>
    ''' With displayOnGame False, only the second call runs. It always receives a text from
    ''' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158404) prefixed to a.
    ''' </summary>
    Public Sub ShowStatus(ByVal a As String, Optional ByVal displayOnGame As Boolean = True)

        If displayOnGame Then
            UIClsInstance.HNIMAHGFPADNEIFJACBHDLPGALNPCFLBFDCF(a)
        End If

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158404) & a, False)
    End Sub

    ''' <summary>
    ''' Unlike ShowStatus, both calls always run. Its prefix comes from
    ''' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158418).
    ''' </summary>
    Public Sub ShowWarning(ByVal a As String)
        UIClsInstance.JPCOGDJGLDNHPFBNHLDFNHLFMLNEAALMNOAJ(a)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158418) & a, False)
    End Sub

    Public Sub RefreshPanel()

        ' AndAlso keeps the second test from touching a null UIClsInstance before Initialize.
        If UIClsInstance IsNot Nothing AndAlso UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL IsNot Nothing Then
            UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.JMLNOGCGPMKGJGJCNOIJJIIEAKNOKIPAGMJO()
        End If
    End Sub

    Public Sub ResetCursor()
        CursorClsInstance.FKHODJGLGHLNEMALMHEBNNPONOPBOHOBFHCA()
    End Sub

    ''' <summary>
    ''' All per-frame work runs only when the check with 2912 passes. The Static toggledOpen keeps
    ''' its value across calls and is shared by the two trigger blocks below.
    ''' </summary>
    Public Sub UpdateFrame()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2912) Then

            Static toggledOpen As Boolean = False

            With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
                If .JHHPMOMNFHDDHIMAEOBIHGEMHADEOAKEINCK Then
                    ' When a trigger flag is set but the focus flag is off, this frame only sets
                    ' the focus flag and marks toggledOpen. A later pass runs the action and,
                    ' because toggledOpen is set, turns the focus flag back off. If both triggers
                    ' are set in one frame, the second block sees the flag just set and acts in
                    ' that same frame.
                    If .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG Then
                        ShowWaitingScreen()
                        If toggledOpen Then
                            .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
                        End If
                        toggledOpen = False
                    Else
                        .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
                        toggledOpen = True
                    End If
                End If

                If .DGOIHNENKEPECDAOLJAEDEPBNFEGGOPHOBIH Then
                    If .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.DGOIHNENKEPECDAOLJAEDEPBNFEGGOPHOBIH()
                        If toggledOpen Then
                            .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = False
                        End If
                        toggledOpen = False
                    Else
                        .JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
                        toggledOpen = True
                    End If
                End If
            End With

            ' Runs every frame that passes the check, whether or not the main branch below is
            ' taken.
            PhysicsClsInstance.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()

            ' The second call with False runs in both branches, so it happens every frame that
            ' passes the check.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLAHABONAMPIFOHDOPNKLDIJBPLOKDFIEIMB Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.HEEAGFNMNMPHCBPIOKMIJGINIHPHLOOOIMGP()
                DeflClsInstance.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
                SoilingClsInstance.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KJHEDKMAMKNIKPAIJJJFBMJMPOJBKKGDBLLD(False)

                If _ScreenWidth <> _LastScreenWidth Then
                    OnResize()
                    _LastScreenWidth = _ScreenWidth
                End If

                Dim page As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM()
                ' UI update work happens only on the Soiling page, matching DrawUI, which draws
                ' only on that page.
                If page = EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Soiling Then
                    UIClsInstance.LMLLJFFHEPIBGAFPHKDPPDDNBCEIPEHHFPKK()
                    UIClsInstance.Update()
                End If

                ' The raw hover result is turned off when entry 1's flag is False, or when the hot
                ' control is CBIMPFJLGCJJNOJKIDLBLKPELGAEEGKGAJNB. IsMouseOverUI then reports the
                ' adjusted value.
                _MouseOverUI = UIClsInstance.AILBAACADPLPJFDGJKCFCBPBBCMILJAKPOKI()
                If _MouseOverUI Then
                    If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ Then
                        _MouseOverUI = False
                    End If
                    If UIClsInstance.HotControl Is UIClsInstance.CBIMPFJLGCJJNOJKIDLBLKPELGAEEGKGAJNB Then
                        _MouseOverUI = False
                    End If
                End If
            Else
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KJHEDKMAMKNIKPAIJJJFBMJMPOJBKKGDBLLD(False)
            End If

            ' Reports the unadjusted hover result, not _MouseOverUI, under a label from
            ' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158430).
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(158430), UIClsInstance.AILBAACADPLPJFDGJKCFCBPBBCMILJAKPOKI(), True)
        End If
    End Sub

    ''' <summary>
    ''' Both edges are inclusive. With location (10, 10) and size (100, 20), x runs from 10 to 110
    ''' and y from 10 to 30, so a point at x = 110 is inside.
    ''' </summary>
    Public Function IsPointInRect(ByVal x As Single, ByVal y As Single, ByVal location As Squid.Point, ByVal size As Squid.Point) As Boolean

        If (x >= location.x And x <= location.x + size.x) AndAlso (y >= location.y And y <= location.y + size.y) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same inclusive test as IsPointInRect, using the mouse position that IsMouseNearEdge also
    ''' reads.
    ''' </summary>
    Public Function IsMouseInRect(ByVal location As Squid.Point, ByVal size As Squid.Point) As Boolean

        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM
            If (.x >= location.x And .x <= location.x + size.x) AndAlso (.y >= location.y And .y <= location.y + size.y) Then
                Return True
            End If
        End With
        Return False
    End Function

    Public Sub Draw()
        DrawUI()
    End Sub

    ''' <summary>
    ''' Draws only when the shared flag is set and the page is Soiling, the same conditions under
    ''' which UpdateFrame updates the UI.
    ''' </summary>
    Public Sub DrawUI()

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KLAHABONAMPIFOHDOPNKLDIJBPLOKDFIEIMB Then
            Dim page As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEKCJMFBBPCLLBMEOGHFLIILBFADIGBIBHJM()
            If page = EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH.IHHPBELHFAPMOMMHJLOJAMOOHKKEIBPKPKKE.Soiling Then
                UIClsInstance.Draw()
            End If
        End If
    End Sub

    Public Sub ResetPageScroll()
        UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.BEDOCPPNDPBEPEAFNDGCEHLDIFKKDJNHLLFG().GOGCKGIFMIPFGBJDMMMILKDOPCDNFGDFGCLN()
    End Sub

    Public Sub RefreshLayout()

    End Sub

    ''' <summary>
    ''' Only UIClsInstance is null-checked. The bug report and state instances must already be
    ''' assigned, and the state call is the same one UpdateOverlay makes.
    ''' </summary>
    Public Sub OnResize()

        If UIClsInstance IsNot Nothing Then
            UIClsInstance.GODEFENKOOHGNDCEKMMBLNLIFNEBDAODGBDI()
        End If
        BugReportClsInstance.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        StateClsInstance.LOFMOONJKBKGAPOMIJMENGHBOPIKKABICHKM()
    End Sub
End Class
End Namespace
