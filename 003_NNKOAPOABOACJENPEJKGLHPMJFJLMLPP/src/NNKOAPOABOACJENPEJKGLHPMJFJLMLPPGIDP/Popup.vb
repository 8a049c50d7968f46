' A desktop popup frame that shows a vertical list of buttons, one per stored entry, placed next
' to or over a target control, plus a dialog form that hides instead of closing. Entries are first
' stored by key, then the show method attaches the frame to the target's desktop, measures every
' entry's text and builds the buttons once. A button click raises an event with the matching entry
' and then returns focus to the target. The reset method clears the buttons and detaches the
' frame, so the next show rebuilds them from the current entries.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
#Region "Classes"
''' <summary>
''' One popup entry: key, display text and tag, copied onto the button's Name, Text and Tag.
''' </summary>
Public Class LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
    Public OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA As String
    Public KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK As String
    Public IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA As String
End Class
#End Region

#Region "Controls"
Public Class JLCGCGOEIEKCDLAFCFHDLOKPIIBJNJINEHLK
    Inherits Squid.Frame

    Public Delegate Sub KOAGDNDPCAGDBFCLJLCEICEEFMAGBGCFFJBH(ByVal key As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)

    Public Event CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP As KOAGDNDPCAGDBFCLJLCEICEEFMAGBGCFFJBH

    ''' <summary>
    ''' Set to True once any button has been added.
    ''' </summary>
    Public PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ As Boolean

    Private iFont As Integer
    Private Keys() As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
    Private ButtonOffset As Squid.Point
    ''' <summary>
    ''' True while the frame is on a desktop; blocks a second attach or show until reset.
    ''' </summary>
    Public INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP As Boolean = False
    ''' <summary>
    ''' True once buttons are built; entries added afterwards appear only after reset.
    ''' </summary>
    Public MHBCKKDKMFBAAPJFCFKPFKECMHLDGPJKPPGA As Boolean
    Private bKeepFocus As Boolean
    ''' <summary>
    ''' Starts at 20 and only grows in MeasureButton; reset leaves it, so the width is kept across
    ''' rebuilds.
    ''' </summary>
    Private ButtonWidth As Integer = 20
    Private TargetControl As Squid.Control
    Private ButtonTop As Integer = 0

    ''' <summary>
    ''' Undoes show: clears the built and attached flags and the button stack position, removes all
    ''' buttons and detaches from the desktop. Entries in Keys are kept.
    ''' </summary>
    Public Sub AMODIONKKLFPLGDJFACDDLKFAPHJJFDCDCKJ()
        MHBCKKDKMFBAAPJFCFKPFKECMHLDGPJKPPGA = False
        ButtonTop = 0
        Me.Controls.Clear()
        If Not Me.Desktop Is Nothing Then
            Me.Desktop.Controls.Remove(Me)
        End If

        INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP = False
    End Sub
    ''' <summary>
    ''' Runs only once per attach. It records the target for later focus handling and sets a
    ''' 10-pixel margin used by button placement and frame sizing.
    ''' </summary>
    Private Sub AttachToDesktop(ByVal target As Squid.Control)
        If Not INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP Then
            TargetControl = target

            Me.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.POILKLBPKIBFEFCLOGEHBJMDIFOCDAOPHIIF

            iFont = IMOCCHBEJEBPELPBCHNGOOOALJGDCFGFKPLM.AFPAJLJGMPPLGGPABDOPLIPDADFDPIMBMKKE(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.IMBPPGMICDGCAPAAFKHGADMIOEIPACBOOLEE & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137492))
            ButtonOffset.x = 10
            ButtonOffset.y = 10
            target.Desktop.Controls.Add(Me)

            INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP = True
        End If
    End Sub
    Public Function CHMDEPEMIBIJNJNNBKMDGHHDGJNJACGMIOPK() As Boolean
        Return False
    End Function
    Public Sub MPKGAPKBBHKOPDJHBPJEDPHFGKODNELGEFLD()
        Keys = Nothing
    End Sub
    ''' <summary>
    ''' Adds or replaces an entry by key, so keys stay unique. A duplicate key gets a new object in
    ''' its old slot, so order is kept; a new key grows the array by one at the end.
    ''' </summary>
    Public Sub BPNHOJCNDEIBLJIJLEHLBKFMPBAEFIBKJJII(ByVal sKey As String, ByVal sText As String, ByVal sTag As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2560) Then Return

        Dim bKeyExists As Boolean
        Dim lPos As Integer
        If Keys Is Nothing Then
            ReDim Keys(0)
            lPos = Keys.GetUpperBound(0)
        Else
            For n = 0 To Keys.GetUpperBound(0)
                If Keys(n).OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA = sKey Then
                    lPos = n
                    bKeyExists = True
                    Exit For
                End If
            Next
            If Not bKeyExists Then
                ReDim Preserve Keys(Keys.GetUpperBound(0) + 1)
                lPos = Keys.GetUpperBound(0)
            End If
        End If
        Keys(lPos) = New LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
        Keys(lPos).OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA = sKey
        Keys(lPos).KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK = sText
        Keys(lPos).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = sTag
    End Sub
    ''' <summary>
    ''' Linear search by key, returning Nothing if no entry matches. Keys must be non-null, since
    ''' the loop reads it directly.
    ''' </summary>
    Public Function MJABKAEHMLLOFHHLCPHMELOFCNKOCJLCAJCD(ByVal sKey As String) As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
        For Each p As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA In Keys
            If sKey = p.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA Then
                Return p
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' True only if target is one of this frame's buttons; False when target or Keys is Nothing.
    ''' </summary>
    Public Function CJPACLKDKMOKGOKPCAEPCMFCDEFCBHJNNOCG(ByVal target As Squid.Control) As Boolean
        If Not target Is Nothing And Not Keys Is Nothing Then
            For Each c As Squid.Control In Controls
                If c Is target Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    Public Sub MMIFLAFGGCCBHKMDOOCINPKCKFEKGEHPKNIG(ByVal target As Squid.Control, ByVal bBeside As Boolean, Optional ByVal ScrollKey As String = "", Optional ByVal bScrollButton As Boolean = False)
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2564) Then Return
        If Not INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP Then
            Dim iTopScroll As Integer = -1
            If Not Keys Is Nothing Then
                AttachToDesktop(target)
                ' Buttons are measured in a full first pass so that every button gets the widest
                ' text's width.
                If MHBCKKDKMFBAAPJFCFKPFKECMHLDGPJKPPGA = False Then
                    For n = 0 To Keys.GetUpperBound(0)
                        MeasureButton(Keys(n).KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK)
                        ' ScrollKey is matched against the entry text, not its key. A match at
                        ' index n gives an offset of n*20, one 20-pixel row per entry, so the
                        ' third entry gives 40.
                        If ScrollKey = Keys(n).KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK Then
                            iTopScroll = n * 20
                        End If
                    Next
                    For n = 0 To Keys.GetUpperBound(0)
                        AddButton(Keys(n).OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA, Keys(n).KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK, Keys(n).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA)
                    Next
                    MHBCKKDKMFBAAPJFCFKPFKECMHLDGPJKPPGA = True
                End If

                ' Beside placement adds 12 pixels to the x offset when bScrollButton is set.
                Dim bScrollPos As Integer = If(bScrollButton, 12, 0)
                If bBeside Then
                    ' Centers the popup vertically on the target. With a target at y=100 and
                    ' height 20, and a popup of height 80, y = 100-(40-10) = 70.
                    Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(target.Location.x + target.Size.x + bScrollPos, CInt(target.Location.y - (Me.Size.y / 2 - target.Size.y / 2)))
                Else
                    Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(target.Location.x, CInt(target.Location.y - (Me.Size.y / 2 - target.Size.y / 2)))
                    ' Puts the matching row over the target. For n=2, y = target.y-50, and that
                    ' button's top is y+10+40 = target.y.
                    If iTopScroll > -1 Then
                        Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(target.Location.x, target.Location.y - 10 - iTopScroll)
                    End If
                End If

                Visible = True
                Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The order matters: the target's parent, then the target, then the popup, so the popup ends
    ''' up on top.
    ''' </summary>
    Public Sub APOIAFBACBLCFPIPBBOHNJFAOLAJEGIHLDCB(ByVal target As Squid.Control)
        target.Parent.BringToFront()
        target.BringToFront()
        Me.BringToFront()
    End Sub
    ''' <summary>
    ''' Widens ButtonWidth to the text width plus 9 pixels of padding; it never shrinks it.
    ''' </summary>
    Private Sub MeasureButton(ByVal sText As String)
        Dim lKeyWidth As Squid.Point = Squid.GUI.Renderer.GetTextSize(sText, iFont)
        If ButtonWidth < lKeyWidth.x + 9 Then
            ButtonWidth = lKeyWidth.x + 9
        End If
    End Sub
    ''' <summary>
    ''' Stacks the button at ButtonTop below the margin, then grows the frame to fit. Three buttons
    ''' 60 wide give a frame 80 by 80.
    ''' </summary>
    Private Sub AddButton(ByVal sName As String, ByVal sText As String, ByVal sTag As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2568) Then Return
        Dim lb As New Squid.Button
        lb.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KFPEJHHNLAMOKFCMGPDOMKFKENGBFBDKHCBB
        Controls.Add(lb)
        lb.FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.CDNGKBABIJMGPMOPNMOACLDDDIKKMIPGLPBG
        lb.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ButtonOffset.x + 0, ButtonOffset.y + ButtonTop)
        lb.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ButtonWidth, 20)
        ButtonTop += 20
        Me.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ButtonWidth + ButtonOffset.x * 2, ButtonTop + ButtonOffset.y * 2)
        lb.Name = sName
        lb.Tag = sTag
        lb.Text = sText

        AddHandler lb.OnMouseClick, AddressOf JMIMCLFHEOGDCIFEHFLNFIKPJPFAELHKDAIA

        PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
    End Sub
    ''' <summary>
    ''' Raises the event for each entry whose key equals the clicked button's Name, which is at most
    ''' one because keys are unique. It then hands focus back to the target depending on its type.
    ''' </summary>
    Public Sub JMIMCLFHEOGDCIFEHFLNFIKPJPFAELHKDAIA(ByVal sender As Squid.Control)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2572) Then
            Dim lButton As Squid.Button = DirectCast(sender, Squid.Button)
            If TypeOf sender Is Squid.Button AndAlso Not Keys Is Nothing Then
                For Each k As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA In Keys
                    If k.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA = lButton.Name Then
                        RaiseEvent CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP(k)
                    End If
                Next
            End If

            If TypeOf (TargetControl) Is MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM Then
                Dim lCheckBox As MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM = DirectCast(TargetControl, MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM)
                If bKeepFocus Then lCheckBox.Focus()
            End If

            If TypeOf (TargetControl) Is AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL Then
                Dim lTextbox As AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL = DirectCast(TargetControl, AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL)
                lTextbox.JDHKIKKAEOKPLOBJGEGEKLEABBOHNEHCLGAI(lTextbox.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM())
                ' Without keep-focus, the textbox has a method called on it and focus moves to its
                ' parent.
                If bKeepFocus Then
                    lTextbox.Focus()
                Else
                    lTextbox.EFPHPIMGAKCNMCEODHJGIDNLGAHJLPJBPDNJ()
                    lTextbox.Parent.Focus()
                End If
            End If
        End If
    End Sub
End Class
#End Region

#Region "Dialogs"
Public Class ECGAKILKGHAHLEODLEHELNLEHKPOKFBBIFHK
    Inherits MJNNJLKCILPNIEOGMGCGOIJFNABIOEBPHOHI

    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' On a user close, a method is called with False and the close is cancelled. The form is
    ''' hidden, not disposed, so it can be shown again. Other close reasons close it normally.
    ''' </summary>
    Private Sub co2dialog_formclosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.FNKJCBFAKJJAJOIGGCPMICILODIMILNHPGFJ(False)
                e.Cancel = True
                Me.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Opens at the right edge of another form, aligned with its top.
    ''' </summary>
    Private Sub co2dialog_load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Location = New Point(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Location.X + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Width, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Location.Y)
    End Sub

End Class
#End Region

End Namespace
