' Three UI pieces share this file. The first is an alert frame that lays out a message label, with
' an optional header strip above it. The second is a controller that builds one of several popup
' frames chosen by a string key and closes it when the pointer or focus leaves it. The third is an
' abstract frame base that sizes itself to its children and copies its visibility and opacity from
' a helper object. The controller keeps the open popup and the frame count of its last close, so
' an open request in the same frame as a close does not reopen it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' Alert frame of fixed 200-pixel width holding an auto-sized label and, when enabled, a header
''' frame above it.
''' </summary>
Public Class IOLDJFGKDFBHHAMNJELAFDBKAEFIJNFMHNGF
    Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
    Public JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO As Squid.Frame
    Public DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN As Squid.Label
    ''' <summary>
    ''' Read by HGCK to choose the layout. It is cleared by the noHeader argument or by LGHN, and
    ''' nothing here sets it back to true afterwards.
    ''' </summary>
    Private hasHeader As Boolean
    Public Sub New(Optional message As String = "", Optional noHeader As Boolean = False)
        MyBase.New()
        ' hasHeader must be settled before HGCK runs below, because HGCK reads it to pick the
        ' layout.
        hasHeader = True
        If noHeader = True Then
            hasHeader = False
        End If
        ' An empty message builds no label, so the alert is just a styled 200x20 frame.
        If message <> "" Then
            HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL(message)
        Else
            Me.Size = New Squid.Point(200, 20)
            Me.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.NLPGLBJOHBNANFMGBFLDLHGHJAFPFEGNFCOE
        End If
        ' The alert is passive: it takes no focus, raises no events and shows at once with no
        ' fade.
        Me.AllowFocus = False
        Me.NoEvents = True
        Me.FadeSpeed = 0
    End Sub
    ''' <summary>
    ''' Switches to the headerless layout after creation. It drops the header frame from Controls
    ''' and from the field, shrinks the alert to 200x20 and moves any label to the top. Later HGCK
    ''' calls stay headerless because hasHeader remains false.
    ''' </summary>
    Public Sub LGHNPFJHLPFOKIDFOFCNLNEOJKCILAFHKLOM()
        hasHeader = False
        If JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO IsNot Nothing Then
            If Controls.Contains(JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO) Then
                Controls.Remove(JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO)
            End If
            JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO = Nothing
        End If
        Me.Size = New Squid.Point(200, 20)
        If DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN IsNot Nothing Then
            DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.Position = New Squid.Point(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the check with 2368 returns true. An existing label is reused, so a
    ''' repeated call only changes its text and reapplies the layout.
    ''' </summary>
    Public Sub HGCKGEGJDAFPCCPLJKNNJJJJNCBCGCOMGAJL(message As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2368) Then
            If DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN IsNot Nothing Then
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.Text = message
            Else
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN = New Squid.Label
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.AutoSize = Squid.AutoSize.HorizontalVertical
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.Text = message
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.GDOPJDLNFBDJOBOOKMNMKNOCAOECJPPMFGIL
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.NoEvents = True
            End If
            ' The frame's own style is cleared once a label is shown; the style set in New applies
            ' only to the empty alert.
            Me.Style = Nothing
            Controls.Add(DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN)
            ' With a header, the 20-pixel header sits at y=0 and the label at y=15, overlapping
            ' the header's last 5 pixels, for a total height of 35. Without a header, the label
            ' sits at y=0 and the height is 20.
            If hasHeader = True Then
                ' The header frame is created once and reused on later calls.
                If JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO Is Nothing Then JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO = New Squid.Frame
                JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO.Size = New Squid.Point(200, 20)
                JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.NLPGLBJOHBNANFMGBFLDLHGHJAFPFEGNFCOE
                JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO.NoEvents = True
                JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO.AllowFocus = False
                Controls.Add(JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO)
                JGLNDIKODOJJBNKAIBMODKDJNIGLLMLIBNKO.Position = New Squid.Point(0, 0)
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.Position = New Squid.Point(0, 15)
                Me.Size = New Squid.Point(200, 35 )
            Else
                DJOKMNNGCFFEPOFBDCLHAPBCOJCCNJEHMNCN.Position = New Squid.Point(0, 0)
                Me.Size = New Squid.Point(200, 20)
            End If
        End If
    End Sub

    Public Overrides Sub UpdateValues()

    End Sub
End Class
Partial Public Class PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM
    Inherits HFJJKJOKCHBLEPMFNBLEPCGDHPKDDBBABFFC
    ''' <summary>
    ''' The popup currently shown, or Nothing when closed. While it is set, JEHP closes the popup
    ''' instead of opening one.
    ''' </summary>
    Private activePopup As OHNJBOKANKKJKCJGNNIOBBEBPGFHEAMNACJP
    ''' <summary>
    ''' FrameCount recorded by KCLP at close; JEHP compares it with the current count.
    ''' </summary>
    Private closedFrame As Integer
    ''' <summary>
    ''' Chooses which popup class JEHP builds, which popup gets the 20-pixel offset and which popups
    ''' close on the interface event.
    ''' </summary>
    Private popupKey As String
    Public Sub New(key As String)
        MyBase.New()
        popupKey = key
    End Sub
    ''' <summary>
    ''' Toggles the popup. The order is: the gate check with 2372, the same-frame check, closing if
    ''' one is open, and otherwise building, attaching and hooking a new one.
    ''' </summary>
    Public Sub JEHPKCNDEJGPFINOJHNBEOAHBMAAJDLIPGJN()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2372) Then Exit Sub
        ' If KCLP ran during this same frame, only INOK is called and no popup opens, so a close
        ' and an open landing in one frame do not reopen it.
        If closedFrame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount Then
            INOKPAAEMDOFIOMNPCMHKKENNGCBJIBICODP()
            Exit Sub
        End If
        If activePopup IsNot Nothing Then
            KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
            Exit Sub
        End If
        ' Each key maps to one popup class. The keys come from KHKG calls with fixed numbers, so
        ' matching is a runtime string comparison.
        Select Case popupKey
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136794)
                activePopup = New EPAPOPMBKHEBBJEAFNHJLLPJMIOMNHLDDABP
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136818)
                activePopup = New BPLLEFBHNBECBJGJKBPOFGIILOIKGLCNPDID
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136830)
                activePopup = New HGDJLNIEKPMOCLDFMPDANPOCKKHCNONIGNGF
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136858)
                activePopup = New EAGLCHIEJIFIMDNFOFFNPLCODCGIJGMFJKIO
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136876)
                activePopup = New OKDEBNCKPJLODEBIBNOLJBGPDJPNENOBPDAC
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136892)
                activePopup = New KPLPEIILHHJLFEBMBNBIFIEEPEEIIAFPPHMP
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136902)
                activePopup = New JDMPJOCLHBGMDDLBJOIABOFEBNDOBAGCHDFF
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136910)
                activePopup = New PMMBNNHKPLINBNMBIGCFBAJHKLGAFFPJFMJJ
            Case Else
                MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136934))
        End Select

        ' The popup receives this controller through NNMG before FinalSetup runs.
        activePopup.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Me)
        activePopup.FinalSetup()
        ' For one key, the popup is moved 20 pixels down after FinalSetup has placed it.
        If popupKey = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136996) Then
            activePopup.Position = New Squid.Point(activePopup.Position.x, activePopup.Position.y + 20)
        End If
        ' These two handlers are removed only in KCLP, so each open must be followed by a KCLP
        ' call before the next open, or the handlers stay attached and stack up.
        AddHandler DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.HMBIBHFABEAPLCHCLEIDPEOOIOADKPGLBBBK, AddressOf OnFrameUpdate
        AddHandler DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.FEODEHCDFLHCAJMEOGJAMPICMBNPKDMNOEOJ, AddressOf OnInterfaceEvent
    End Sub
    ''' <summary>
    ''' Only the two listed keys close on this event; popups opened with other keys ignore it.
    ''' </summary>
    Private Sub OnInterfaceEvent()
        Select Case popupKey
            Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137012), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137030)
                KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
        End Select
    End Sub
    ''' <summary>
    ''' Runs each frame while the popup is open, and only when the check with 2376 is true. It
    ''' closes the popup when this control has no desktop, when the hot control is outside the
    ''' popup, or when focus has fallen back to the desktop itself.
    ''' </summary>
    Private Sub OnFrameUpdate()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2376) Then
            If Me.Desktop Is Nothing Then
                KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
            Else
                ' The hot control counts as inside when it is the popup itself or any descendant
                ' of it.
                If Me.Desktop.HotControl IsNot Nothing AndAlso Me.Desktop.HotControl.IsChildOf(activePopup) = False And Me.Desktop.HotControl IsNot activePopup Then
                    ' Hot controls whose parent is a JLCG, or whose name matches the string below,
                    ' leave the popup open.
                    If TypeOf Me.Desktop.HotControl.Parent Is JLCGCGOEIEKCDLAFCFHDLOKPIIBJNJINEHLK Then Exit Sub
                    If String.Equals(Me.Desktop.HotControl.Name, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137046)) Then Exit Sub
                    KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
                End If
                If Me.Desktop.FocusedControl Is Me.Desktop Then
                    KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes the popup. It detaches both handlers, records the frame count, removes the popup from
    ''' the desktop's controls (or from ABJF's controls when there is no desktop), clears the field
    ''' and then calls INOK.
    ''' </summary>
    Public Sub KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
        RemoveHandler DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.HMBIBHFABEAPLCHCLEIDPEOOIOADKPGLBBBK, AddressOf OnFrameUpdate
        RemoveHandler DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.FEODEHCDFLHCAJMEOGJAMPICMBNPKDMNOEOJ, AddressOf OnInterfaceEvent
        ' This must be recorded before returning so that a JEHP call later in the same frame sees
        ' a matching count and does not reopen.
        closedFrame = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount
        If Me.Desktop IsNot Nothing Then
            Me.Desktop.Controls.Remove(activePopup)
        Else
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.Controls.Remove(activePopup)
        End If
        activePopup = Nothing
        INOKPAAEMDOFIOMNPCMHKKENNGCBJIBICODP()
    End Sub
End Class
''' <summary>
''' Base for titled panels. New creates the helper object and sets the flag PBKO to false; the flag
''' enables the fill layout in AAHA.
''' </summary>
Public MustInherit Class IDIIPGHGPEFPGKEJMHEPFPNAOFLKGNEKAANI
    Inherits Squid.Frame
    Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Public JFBOMAOJBKMDMALCDLPLGHNGAIICOHHCPKPP As String
    Public PBKOMIJPJMFPNKMNLIOLEEKKGCAPOAILOHBP As Boolean
    ''' <summary>
    ''' When the check with 2380 is true, sets width to 342 and height to the lowest child bottom
    ''' plus 10. For example, children ending at 40+30=70 and 10+20=30 give maxBottom 70 and a size
    ''' of (342, 80). With no children, the height is 10.
    ''' </summary>
    Public Sub AJMHMECDDIHHOHBANHPOEBLHHFIGMHBPMBGJ()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2380) Then
            Dim maxBottom As Integer = 0
            For Each child As Squid.Control In Me.Controls
                If child.Position.y + child.Size.y > maxBottom Then maxBottom = child.Position.y + child.Size.y
            Next
            Me.Size = New Squid.Point(342, maxBottom + 10)
        End If
    End Sub
    
    ''' <summary>
    ''' Empty hook that subclasses may override.
    ''' </summary>
    Public Overridable Sub SetupLanguage()

    End Sub
    ''' <summary>
    ''' Empty hook that subclasses may override.
    ''' </summary>
    Public overridable Sub UpdateStatus()

    End Sub
    Public Sub New(title As String)
        MyBase.New()
        DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        PBKOMIJPJMFPNKMNLIOLEEKKGCAPOAILOHBP = False
        JFBOMAOJBKMDMALCDLPLGHNGAIICOHHCPKPP = title
    End Sub
    ''' <summary>
    ''' Delegates to the helper's BIOO; subclasses may override.
    ''' </summary>
    Public Overridable Sub Show()
        DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
    End Sub
    ''' <summary>
    ''' Per-update sync, skipped when the check with 2384 is true. HBDJ advances the helper first;
    ''' its visibility is then copied only when it differs, and its opacity is copied every time.
    ''' </summary>
    Public Sub AAHANHMJKPAHNJGJFFJKNJCFOJNBAKPJALDA()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2384) Then Exit Sub
        DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        If Me.Visible <> DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() Then
            Me.Visible = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()
        End If
        Me.Opacity = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        ' When PBKO is set, LOBM returns true and the great-grandparent is an ELGL, this calls its
        ' PGHM, moves the grandparent to the origin and makes this frame fill the
        ' great-grandparent. This path expects Parent and Parent.Parent to be present.
        If PBKOMIJPJMFPNKMNLIOLEEKKGCAPOAILOHBP = True Then
            If DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK() = True Then
                If TypeOf (Me.Parent.Parent.Parent) Is ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO Then
                    Dim container As ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO = CType(Me.Parent.Parent.Parent, ELGLBHMAGGABNEPGMOAGDCINHNNDHBJNKHNO)
                    container.PGHMEHJIBKPGMMMPHPMGMFEODNHJGMODMJDE()
                    Me.Parent.Parent.Position = New Squid.Point(0, 0)
                    Me.Size = Me.Parent.Parent.Parent.Size
                    Me.Position = New Squid.Point(0, 0)
                End If

            End If
        End If
    End Sub
End Class
End Namespace
