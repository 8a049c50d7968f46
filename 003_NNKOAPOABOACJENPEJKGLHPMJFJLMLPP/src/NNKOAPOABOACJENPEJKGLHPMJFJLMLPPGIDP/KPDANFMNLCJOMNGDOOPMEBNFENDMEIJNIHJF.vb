' Shows a filtered, newest-first list of entries from a shared collection and starts loading the
' entry the user picks. The constructor builds the controls and lays them out. SetupLanguage fills
' the page selector and sets PageIndex, which rebuilds the list. UpdateStatus rebuilds the list
' only when a value read from a shared object has grown past the last one recorded. Choosing an
' entry, from the list callback or the open button, writes it into shared state, sets several
' flags there, and then calls UpdateStatus before the final call with True.
#Region "Imports"
Imports MTV3D65


Imports System.Xml
#End Region

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class KPDANFMNLCJOMNGDOOPMEBNFENDMEIJNIHJF
    Inherits IDIIPGHGPEFPGKEJMHEPFPNAOFLKGNEKAANI

#Region "control define"
    Private WithEvents lstFileGroups As MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
    Private WithEvents cList As FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF
    Private WithEvents cmdOpenSim As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents PauseOnLoad As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
#End Region

#Region "Var"

    ''' <summary>
    ''' Current filter page. The PageIndex setter also pushes it to the selector, while
    ''' BaseListKeyDown writes it directly because the selector is already the source.
    ''' </summary>
    Private keep As ListPage
    Private loaded As Boolean
    Private dataSource As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

#End Region

#Region "const"
    Const XmlExtension As String = ".xml"
    Const UboxExtension As String = ".ubox"

    Private fileNames() As String

    ''' <summary>
    ''' Last value seen by UpdateStatus. It starts at 0, so the first call rebuilds the list if the
    ''' shared value is positive.
    ''' </summary>
    Private totTime As Double
#End Region

    ''' <summary>
    ''' The values travel as integers: SetupLanguage adds entries with 0 and 2, and BaseListKeyDown
    ''' casts the selector's value back. Simulations (1) is never added to the selector there.
    ''' </summary>
    Enum ListPage
        All = 0
        Simulations = 1
        Snapshots = 2
    End Enum

#Region "constructor"
    ''' <summary>
    ''' The controls must exist before UpdateOtherView runs, because it sizes and positions each of
    ''' them.
    ''' </summary>
    Sub New(a As String)
        MyBase.New(a)
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()

        lstFileGroups = New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
        cList = New FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF
        cmdOpenSim = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
        PauseOnLoad = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        dataSource = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        ' ReDim with 50 gives 51 slots, indices 0 to 50.
        ReDim fileNames(50)

        Me.Controls.Add(cList)
        Me.Controls.Add(lstFileGroups)
        Me.Controls.Add(cmdOpenSim)
        Me.Controls.Add(PauseOnLoad)

        keep = ListPage.All

        UpdateOtherView()

    End Sub


    ''' <summary>
    ''' When the check returns True, all layout is skipped and the controls keep their default sizes
    ''' and positions.
    ''' </summary>
    Sub UpdateOtherView()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3040) Then
            Return
        End If
        'set position that depend on others
        'item same row
        Me.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(312, 1000)
        ' With the panel at 312 by 1000, the list is 312 by 830 at (20,155), so its bottom sits at
        ' 985.
        cList.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(312, Me.Size.y - 170)
        cList.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, 155)
        ' Anchored top and bottom, so the list stretches when the panel height changes.
        cList.Anchor = CType(Squid.AnchorStyles.Top Or Squid.AnchorStyles.Bottom, Squid.AnchorStyles)

        ' The selector sits 30 above the list, at (20,125), and is 20 tall, leaving a 10-pixel
        ' gap.
        lstFileGroups.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(cList.Position.x, _
                                                                                                        cList.Position.y - 30)
        lstFileGroups.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(cList.Size.x, 20)
        lstFileGroups.Anchor = CType(Squid.AnchorStyles.Top Or Squid.AnchorStyles.Left, Squid.AnchorStyles)

        ' The checkbox goes at (220,960) and the button at (20,955) with height 30, so the button
        ' also ends at 985, level with the list bottom.
        PauseOnLoad.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(220, Me.Size.y - 40)
        PauseOnLoad.Anchor = CType(Squid.AnchorStyles.Left Or Squid.AnchorStyles.Bottom, Squid.AnchorStyles)

        cmdOpenSim.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(120, 30)
        cmdOpenSim.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, Me.Size.y - 45)
        cmdOpenSim.Anchor = CType(Squid.AnchorStyles.Left Or Squid.AnchorStyles.Bottom, Squid.AnchorStyles)
    End Sub

#End Region


#Region "Update"
    ''' <summary>
    ''' Clears the selector first so repeated calls do not add duplicate entries. Setting PageIndex
    ''' at the end syncs the selector and rebuilds the list.
    ''' </summary>
    Public Overrides Sub SetupLanguage()
        lstFileGroups.MPKGAPKBBHKOPDJHBPJEDPHFGKODNELGEFLD()

        lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163584), 0)
        lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163594), 2)

        PageIndex = ListPage.Snapshots
    End Sub


    Public Overrides Sub UpdateStatus()
        ' The shared value is read twice, once for the test and once for the store. Example: with
        ' totTime at 0 and a value of 5, the list is rebuilt and totTime becomes 5; a later call
        ' that still reads 5 does nothing.
        If totTime < DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.FEFAOIGFJCHJEEENNMDFALLJJNNKGLBIPGNM() Then
            UpdateList()
            totTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.FEFAOIGFJCHJEEENNMDFALLJJNNKGLBIPGNM()
        End If
    End Sub

#End Region

#Region "ChangeSelect"
    Public Property PageIndex As ListPage
        Get
            Return keep
        End Get
        Set(value As ListPage)
            ' The field is stored before the selector and the list are touched, because UpdateList
            ' filters through PreCheck, which reads keep.
            keep = value

            lstFileGroups.ACEMFCGDMHJAKHIDEMDEJLNCMJIBEGMGBFEK(keep)

            UpdateList()
        End Set
    End Property

    Public Overrides Sub Show()
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' All accepts every type. Simulations and Snapshots accept only an exact type match; any other
    ''' case falls through to False.
    ''' </summary>
    Private Function PreCheck(PreType As GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG) As Boolean
        Select Case keep
            Case ListPage.All
                Return True

            Case ListPage.Simulations
                If PreType = GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Simulation Then
                    Return True
                End If

            Case ListPage.Snapshots
                If PreType = GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Snapshot Then
                    Return True
                End If
        End Select

        Return False
    End Function

    Sub UpdateList()
        ' Unlike UpdateOtherView, this gate returns when the check is False.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3044) Then
            Return
        End If


        ' Clears the current selection and the items before the rebuild, so the open button's
        ' target never points at an old item.
        cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM = Nothing
        cList.GFGFOHEJIPEKKCAGKHKGOIBDNHKLHLJCGDHF()
        cList.Update()

        ' Limits the list to the last 1000 entries. Example: with Count 1500, the loop runs from
        ' 1499 down to 500. With Count 0, lastIndex is -1 and the loop does not run.
        Dim firstIndex As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Count - 1000
        If (firstIndex < 0) Then
            firstIndex = 0
        End If

        Dim lastIndex As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA.Count - 1

        ' Stepping backwards puts the newest entry first.
        For i As Integer = lastIndex To firstIndex Step -1
            Dim wbPosItem = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.EOADOOFKLGPEGGPADMHJFGJBANDBOGKPGCHA(i)
            If (PreCheck((wbPosItem.MGINMDKBICINJHDEGNLEDGGKAFONFNDOBKAO))) Then
                Dim Item = New BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
                Item.IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(wbPosItem.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC)
                ' Only snapshot items get the extra value taken from the second shared object.
                If wbPosItem.MGINMDKBICINJHDEGNLEDGGKAFONFNDOBKAO = GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Snapshot Then
                    Item.FCMGKLBCNKEFPJIPKKEPFCHEBGMODKCBEMJN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.DKHNOFNKFIIPDMFHEEIKKAHKEFAFMHJJBIGE)
                End If
                cList.MFNNMNHGKJDBHCPIHPFJHPDHDPPFKHKMMIKP(Item, True)
            End If
        Next


    End Sub



    Private Sub BaseListKeyDown(a As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles lstFileGroups.GAGJCMNCPEEHIJKKHDILEIFFHGOFKBMJPGGI
        ' The selector's value is cast straight to ListPage and the list is rebuilt, without
        ' writing back to the selector.
        keep = CType(a.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA, ListPage)
        UpdateList()
    End Sub

    Private Sub PiPanCallBack(e As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA) Handles cList.KDHJDKHEEAHFPFLPAEIHHALGBILLOIHOLONF
        ' Ignores a callback that carries no item.
        If e Is Nothing Then
            Return
        End If
        ' The item's value must be stored before FENDANEX_INIT, which acts on the shared state it
        ' writes.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF = e.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK()
        FENDANEX_INIT()
    End Sub



    Sub FENDANEX_INIT()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ = True
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JODFMLCDOFPMMHELNLJMONPNMJIDGAIPFLEF = False
        ' Copies the checkbox state into shared state at the moment of loading, so later clicks on
        ' the checkbox do not affect this load.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MAKNKDPAPPNBGMMMODNEMEGIPAIKHLALGNNC = PauseOnLoad.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP()
        ' Runs the time-based list refresh before the final call.
        UpdateStatus()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.GECPJDNCEOJJMIPHFDPHNCFOFAMGLOLDLCIA(True)
    End Sub

    ''' <summary>
    ''' The button takes the same path as the list callback, using the current selection.
    ''' </summary>
    Private Sub cmdOpenSim_MouseClick(a As Squid.Control) Handles cmdOpenSim.OnMouseClick
        If (cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM IsNot Nothing) Then
            PiPanCallBack(cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the button disabled whenever the list has no selection, such as after UpdateList
    ''' clears it.
    ''' </summary>
    Private Sub UpdateOpenButton() Handles cList.GPLNNFJLMAKFCIINNBGAHDNDHBIEEEKHJBDG
        If cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM Is Nothing Then
            cmdOpenSim.Enabled = False
        Else
            cmdOpenSim.Enabled = True
        End If
    End Sub


#End Region

End Class


End Namespace
