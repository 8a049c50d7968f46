' A file browser panel that lists files from four folders, Models, Parts, Planets and
' Constructions, created under one base folder, and shows only the category picked in
' lstFileGroups. Picking a category, through FilterStatus or a click, forces
' AELLJIFIJEGHEKJOBAJPCAGJEGAACIFMILHB to rebuild cList. The periodic UpdateStatus call rebuilds
' the list only when the Models or Parts folder timestamp has moved. Choosing an entry, or
' pressing cmdOpenSim while one is selected, writes the entry's full path and several flags to
' shared state. The item values added in SetupLanguage must equal the enum ordinals, because the
' click handler casts them straight to the filter.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class FOPNOIMNNALGIGELDMGBOIOLGLNIGPGODCBK
    Inherits IDIIPGHGPEFPGKEJMHEPFPNAOFLKGNEKAANI
    Private WithEvents lstFileGroups As MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
    Private WithEvents cList As FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF
    Private WithEvents cmdOpenSim As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents PauseOnLoad As IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
    Private WithEvents cmdOpenFolder As GuiButton
    Dim ddParts As IO.DirectoryInfo
    Dim ddModels As IO.DirectoryInfo
    Dim ddPlanets As IO.DirectoryInfo
    Dim ddConstructions As IO.DirectoryInfo
    Dim cFilter As PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP
    Dim bLoaded As Boolean

    Dim FuncLoad As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
    Dim sFileTypes() As String

    ''' <summary>
    ''' The ordinals are ALL=0, MODELS_DEFAULT_OBJECTS=1, MODELS_CUSTOM_PARTICLES=2,
    ''' CONSTRUCTIONS=3, MODELS_TYPE_PARTS=4 and PLANETS=5, and these are the values given to the
    ''' list items. Off through Maximum match no Case in the reload or open-folder code, so under
    ''' those values no folder is listed or opened.
    ''' </summary>
    Public Enum PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP
        ALL
        MODELS_DEFAULT_OBJECTS
        MODELS_CUSTOM_PARTICLES
        CONSTRUCTIONS
        MODELS_TYPE_PARTS
        PLANETS
        Off
        Low
        Medium
        High
        VeryHigh
        Maximum
    End Enum

    ' The controls, the list's fader and the four folders (in the user's folder, made when missing), then the layout.
    Sub New()
        lstFileGroups = New MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
        cList = New FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF
        cmdOpenSim = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
        PauseOnLoad = New IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        cmdOpenFolder = New GuiButton
        FuncLoad = New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Dim folder As String = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI("")
        ddModels = IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Models"))
        ddParts = IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Parts"))
        ddPlanets = IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Planets"))
        ddConstructions = IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Constructions"))
        For Each c As Squid.Control In {CType(cList, Squid.Control), lstFileGroups, cmdOpenFolder, PauseOnLoad, cmdOpenSim}
            Controls.Add(c)
        Next
        LHKMGJJNLICDLDBLKPDCECAONIELAEBDFCII()
    End Sub

    ''' <summary>
    ''' The layout runs only when the guard check returns True. Taking each pair as x and y, the
    ''' panel is 312 by 1000. cList is 312 by 790 (1000-170-40) at (20,155). The group list sits 30
    ''' above it at (20,125) and is 282 wide, and cmdOpenFolder fills the gap at (312,125).
    ''' PauseOnLoad sits at (220,960) and cmdOpenSim is 120 by 30 at (20,955), both anchored to the
    ''' bottom.
    ''' </summary>
    Public Sub LHKMGJJNLICDLDBLKPDCECAONIELAEBDFCII()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3052) Then
            Me.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(312, 1000)
            cList.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(312, Me.Size.y - 170 - 40)
            cList.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, 155)
            cList.Anchor = Squid.AnchorStyles.Top Or Squid.AnchorStyles.Bottom
            lstFileGroups.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(cList.Position.x, cList.Position.y - 30)
            lstFileGroups.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(cList.Size.x - 30, 20)
            lstFileGroups.Anchor = Squid.AnchorStyles.Top Or Squid.AnchorStyles.Left
            cmdOpenFolder.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(cList.Position.x + cList.Size.x - 20, cList.Position.y - 30)
            cmdOpenFolder.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HGDPPHEAKDBOOMFMOJIPAGHCLGHMNAMBECBM.MAFMKCDPHHEIIJEBBIFMFCIKPENHIBDAOKNK)
            PauseOnLoad.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(220, Me.Size.y - 40)
            PauseOnLoad.Anchor = Squid.AnchorStyles.Bottom Or Squid.AnchorStyles.Left
            cmdOpenSim.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(120, 30)
            cmdOpenSim.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, Me.Size.y - 45)
            cmdOpenSim.Anchor = Squid.AnchorStyles.Bottom Or Squid.AnchorStyles.Left
        End If
    End Sub

    ''' <summary>
    ''' The six categories are added in the order 4,1,2,3,5,0 and carry their enum ordinals as
    ''' values. Setting FilterStatus at the end selects the models category and forces a reload, so
    ''' cList is filled as part of language setup.
    ''' </summary>
    Public Overrides Sub SetupLanguage()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3056) Then

            lstFileGroups.MPKGAPKBBHKOPDJHBPJEDPHFGKODNELGEFLD()

            lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163836), 4)
            lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163880), 1)

            lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163924), 2)
            lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163956), 3)
            lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164002), 5)
            lstFileGroups.BCIKLHHKDHIBHAJHKPHDNBHGKAHMBBCLKKIN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164038), 0)

            PauseOnLoad.IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164072))

            Me.FilterStatus = PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_DEFAULT_OBJECTS
            cmdOpenSim.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164100)

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(cmdOpenFolder, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164138))
        End If
    End Sub

    ''' <summary>
    ''' fChange is a per-instance static. When the value computed from it exceeds 1, an unforced
    ''' refresh runs and fChange takes a new baseline. That refresh returns early unless the Models
    ''' or Parts folder timestamp changed.
    ''' </summary>
    Public Overrides Sub UpdateStatus()
        Static fChange As Double
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OGIMDGOGKHEAFABPBAFGEFGMIKJGBIMKPHMD(fChange) > 1 Then
            Me.AELLJIFIJEGHEKJOBAJPCAGJEGAACIFMILHB(False)
            fChange = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()
        End If
    End Sub

    ''' <summary>
    ''' The setter stores the filter, selects the matching group item by its ordinal and then forces
    ''' a reload. The click handler below writes cFilter directly and skips the selection step.
    ''' </summary>
    Public Property FilterStatus As PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP
        Get
            Return Me.cFilter
        End Get
        Set(value As PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP)
            Me.cFilter = value
            lstFileGroups.ACEMFCGDMHJAKHIDEMDEJLNCMJIBEGMGBFEK(CInt(value))
            AELLJIFIJEGHEKJOBAJPCAGJEGAACIFMILHB(True)
        End Set
    End Property

    ''' <summary>
    ''' Splits SearchPattern on commas, calls GetFiles once per piece and joins the results in
    ''' pattern order. For example, "*.a,*.b" makes two GetFiles calls. A file matched by two pieces
    ''' appears twice, and no match yields a zero-length array, because ra(-1) declares an empty
    ''' array.
    ''' </summary>
    Public Shared Function PEDFMKNDLFJDLHPAMPLBBPFBFBDOIPMPEGEM(ByVal dir As System.IO.DirectoryInfo, ByVal SearchPattern As String) As System.IO.FileInfo()
        Dim fra() As String = Nothing
        Dim all As ArrayList = Nothing
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3060) Then
            fra = SearchPattern.Split(",")
            all = New ArrayList
        End If

        For Each r As String In fra
            all.AddRange(dir.GetFiles(r))
        Next
        Dim ra(all.Count - 1) As System.IO.FileInfo
        For i As Integer = 0 To all.Count - 1
            ra(i) = CType(all(i), System.IO.FileInfo)
        Next
        Return ra
    End Function

    Public Overrides Sub Show()
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds cList from the folders selected by cFilter. Model files are sorted and appended
    ''' first, then parts, constructions and planets in GetFiles order. The whole rebuild is skipped
    ''' when the guard check returns True.
    ''' </summary>
    Public Sub AELLJIFIJEGHEKJOBAJPCAGJEGAACIFMILHB(Optional ByVal LOCAL_INTERNAL_force_reload As Boolean = False)
        Dim DirectiveList() As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
        Dim p As Integer

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3064) Then
            Return
        End If

        ' These statics persist per instance between calls. Because both dates start at the Date
        ' default, the first call always sees a change and builds a fresh cache.
        Static fPartsChange As Date
        Static fModelsChange As Date
        Static fLoadedChange As Boolean = False
        Static modelCache As New PPCJFGDKCADKOFNCFFNFNDNPCDHDONEGFIBL

        Me.ddParts.Refresh()
        Me.ddModels.Refresh()
        ' Only the Models and Parts folder timestamps are compared. A change in Planets or
        ' Constructions does not trigger a rebuild on its own, and an unforced call with unchanged
        ' timestamps exits here. A forced call with unchanged timestamps keeps the old cache, so
        ' cached data for an existing model path is reused.
        If fPartsChange = Me.ddParts.LastWriteTime And fModelsChange = Me.ddModels.LastWriteTime Then
            If Not LOCAL_INTERNAL_force_reload Then Exit Sub
        Else
            modelCache = New PPCJFGDKCADKOFNCFFNFNDNPCDHDONEGFIBL
        End If

        fModelsChange = Me.ddModels.LastWriteTime
        fPartsChange = Me.ddParts.LastWriteTime

        Dim sw As Boolean = False, sw1 As Boolean = False, sw2 As Boolean = False
        Dim oB As Boolean = False, cF As Boolean = False, cP As Boolean = False

        ' Each category switches on one folder pass. ALL switches on every pass except the
        ' timestamp-free cF/sw overlap noted below. Any value from Off to Maximum leaves every
        ' flag False, so the model loop still runs and fills the cache but adds nothing.
        Select Case Me.cFilter
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.ALL
                sw = True
                sw1 = True
                sw2 = True
                oB = True
                cF = True
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_DEFAULT_OBJECTS
                sw = True
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_CUSTOM_PARTICLES
                sw1 = True
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.PLANETS
                sw2 = True
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.CONSTRUCTIONS
                oB = True
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_TYPE_PARTS
                cF = True
        End Select

        ' The selection is dropped before repopulating, so cmdOpenSim's enabled state depends on
        ' the selection handler reacting to an empty selection.
        cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM = Nothing
        cList.GFGFOHEJIPEKKCAGKHKGOIBDNHKLHLJCGDHF()
        Me.cList.Update()

        FuncLoad.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(0)
        FuncLoad.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(1.5)

        Dim obj() As System.IO.FileInfo = PEDFMKNDLFJDLHPAMPLBBPFBFBDOIPMPEGEM(ddModels, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164220))
        ' The comparer is built from a culture looked up through the same text table as the search
        ' patterns. Only the Models files are sorted with it.
        Dim iNum As New FileNameComparer(System.Globalization.CompareInfo.GetCompareInfo(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164248)))
        Array.Sort(obj, iNum)

        For Each item As System.IO.FileInfo In obj

            ' The cache is keyed by full path and filled only for paths it lacks. Because the
            ' cache is replaced whenever the watched timestamps change, entries for deleted files
            ' are dropped only then.
            If modelCache.HOFIDJPFLCLPLAFKLNCJFIEBJIMIEHKOKDIJ(item.FullName) = False Then
                modelCache.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(item.FullName, New GBNLMGEPJNPODKKDKKFFGEMLBBIDNOKFDENK(HADKIONCDKBHHOBNNFBIKCGNCEFFOFNJMCEL.NEJDJCEIBMENGENAHOCKEPMPFDEMBKDDJJAP(item.FullName)))
            End If

            ' p advances for every model file, even ones not added, so skipped files leave empty
            ' slots in DirectiveList. Only cList receives the built entries.
            p += 1
            ReDim Preserve DirectiveList(p)

            Dim lf As String = Left(item.ToString, 1)
            Dim asncc As Integer = Asc(lf)

            Dim add As Boolean = False

            Dim dTitle As String = ""

            ' cF adds a model only when its cached entry passes the check. sw adds every model,
            ' and its inner check only sets the title. Under ALL both flags run and the last
            ' passing check sets dTitle, which is the same value either way. A model that passes
            ' no check keeps an empty title.
            If cF Then
                If modelCache.NCDBKLBPMOENHIHOIIEIIOFAPKEBKCOFEBLF(item.FullName).OKIPHFEHCNGEOODMAKMJOAEOAJBCCDFKOPLI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164262)) Then
                    add = True
                    dTitle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.DKHNOFNKFIIPDMFHEEIKKAHKEFAFMHJJBIGE
                End If
            End If

            If sw Then
                add = True

                If modelCache.NCDBKLBPMOENHIHOIIEIIOFAPKEBKCOFEBLF(item.FullName).OKIPHFEHCNGEOODMAKMJOAEOAJBCCDFKOPLI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164282)) Then
                    add = True
                    dTitle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.DKHNOFNKFIIPDMFHEEIKKAHKEFAFMHJJBIGE
                End If

            End If

            If add Then
                DirectiveList(p) = New BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
                ' The display name is the item text with the extension length cut off the end. For
                ' example, text "ship.x" (6 characters) with extension ".x" (2) keeps Left 4,
                ' giving "ship".
                DirectiveList(p).IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ((Left(item.ToString, item.ToString.Length - item.Extension.Length)))
                DirectiveList(p).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = item.FullName
                DirectiveList(p).FCMGKLBCNKEFPJIPKKEPFCHEBGMODKCBEMJN(dTitle)

                cList.MFNNMNHGKJDBHCPIHPFJHPDHDPPFKHKMMIKP(DirectiveList(p), False)
            End If
        Next

        ' Every parts file is listed, with one fixed title for all. These passes read no cache and
        ' apply no per-file check.
        If sw1 Then

            obj = PEDFMKNDLFJDLHPAMPLBBPFBFBDOIPMPEGEM(Me.ddParts, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164302))
            For Each item As System.IO.FileInfo In obj
                p += 1
                ReDim Preserve DirectiveList(p)
                DirectiveList(p) = New BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
                DirectiveList(p).IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ((Left(item.ToString, item.ToString.Length - item.Extension.Length)))
                DirectiveList(p).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = item.FullName
                DirectiveList(p).FCMGKLBCNKEFPJIPKKEPFCHEBGMODKCBEMJN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.IMEKPBJCEIDLNAEDFPJNBPEOODNEKIAODJGC)
                cList.MFNNMNHGKJDBHCPIHPFJHPDHDPPFKHKMMIKP(DirectiveList(p), False)
            Next
        End If

        If oB Then
            obj = PEDFMKNDLFJDLHPAMPLBBPFBFBDOIPMPEGEM(Me.ddConstructions, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164330))
            For Each item As System.IO.FileInfo In obj
                p += 1
                ReDim Preserve DirectiveList(p)
                DirectiveList(p) = New BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
                DirectiveList(p).IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ((Left(item.ToString, item.ToString.Length - item.Extension.Length)))
                DirectiveList(p).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = item.FullName
                DirectiveList(p).FCMGKLBCNKEFPJIPKKEPFCHEBGMODKCBEMJN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.EINFHEEDEFDJBBKDCINFPMIGELJFGJCFGILC)
                cList.MFNNMNHGKJDBHCPIHPFJHPDHDPPFKHKMMIKP(DirectiveList(p), False)
            Next
        End If

        ' Planet entries get a name and a path, but unlike the other passes no title is set.
        If sw2 Then
            obj = PEDFMKNDLFJDLHPAMPLBBPFBFBDOIPMPEGEM(Me.ddPlanets, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(164358))
            For Each item As System.IO.FileInfo In obj
                p += 1

                ReDim Preserve DirectiveList(p)
                DirectiveList(p) = New BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
                DirectiveList(p).IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ((Left(item.ToString, item.ToString.Length - item.Extension.Length)))
                DirectiveList(p).IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = item.FullName
                cList.MFNNMNHGKJDBHCPIHPFJHPDHDPPFKHKMMIKP(DirectiveList(p), False)
            Next
        End If
        ' A single Update after all appends. Each append passes False, so redrawing is left to
        ' this call.
        cList.Update()

        fLoadedChange = True

    End Sub

    ''' <summary>
    ''' The item's value is cast straight to the filter, relying on the ordinals set in
    ''' SetupLanguage. The reload is forced because the folder timestamps may be unchanged.
    ''' </summary>
    Private Sub lstFileGroups_OnItemClick(a As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles lstFileGroups.GAGJCMNCPEEHIJKKHDILEIFFHGOFKBMJPGGI
        cFilter = CInt(a.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA)
        Me.AELLJIFIJEGHEKJOBAJPCAGJEGAACIFMILHB(True)
    End Sub

    ''' <summary>
    ''' A Nothing selection is ignored. Otherwise the entry's full path goes to the shared field
    ''' before FLLKDCHCIGMGNNBODKKCAEFDANLJBPCELFGF reads it.
    ''' </summary>
    Private Sub cList_OnItemSelectedChange(a As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA) Handles cList.KDHJDKHEEAHFPFLPAEIHHALGBILLOIHOLONF
        If a Is Nothing = False Then
            Dim TryName As String = a.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF = a.IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA
            Me.FLLKDCHCIGMGNNBODKKCAEFDANLJBPCELFGF()
        End If
    End Sub

    ''' <summary>
    ''' Sets three shared flags and copies the PauseOnLoad state. It then runs the same unforced
    ''' refresh as the periodic call before the final call with True. Both the selection handler and
    ''' cmdOpenSim arrive here.
    ''' </summary>
    Public Sub FLLKDCHCIGMGNNBODKKCAEFDANLJBPCELFGF()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ = True
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JODFMLCDOFPMMHELNLJMONPNMJIDGAIPFLEF = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.MAKNKDPAPPNBGMMMODNEMEGIPAIKHLALGNNC = PauseOnLoad.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP()

        UpdateStatus()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.GECPJDNCEOJJMIPHFDPHNCFOFAMGLOLDLCIA(True)
    End Sub

    ''' <summary>
    ''' Replays the selection handler with the current selection, so the button acts only when an
    ''' entry is selected.
    ''' </summary>
    Private Sub cmdOpenSim_OnMouseClick(a As Squid.Control) Handles cmdOpenSim.OnMouseClick
        If Me.cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM Is Nothing = False Then
            cList_OnItemSelectedChange(Me.cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM)
        End If
    End Sub

    ''' <summary>
    ''' Keeps cmdOpenSim enabled exactly when cList has a selection, matching the Nothing check in
    ''' its click handler.
    ''' </summary>
    Private Sub cList_OnSelectedChanged() Handles cList.GPLNNFJLMAKFCIINNBGAHDNDHBIEEEKHJBDG
        If Me.cList.MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM Is Nothing Then
            cmdOpenSim.Enabled = False
        Else
            cmdOpenSim.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' ALL and MODELS_TYPE_PARTS open the Models folder, as MODELS_DEFAULT_OBJECTS does, because
    ''' all three list model files. Any value from Off to Maximum opens nothing.
    ''' </summary>
    Private Sub cmdOpenFolder_OnMouseClick(a As Squid.Control) Handles cmdOpenFolder.OnMouseClick
        Select Case Me.cFilter
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_DEFAULT_OBJECTS, PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_TYPE_PARTS, PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.ALL
                JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.GHNMCBAFGOCMDKKDBIFNCOEOABKIKJMDIGPD(ddModels.FullName)
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.MODELS_CUSTOM_PARTICLES
                JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.GHNMCBAFGOCMDKKDBIFNCOEOABKIKJMDIGPD(ddParts.FullName)
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.PLANETS
                JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.GHNMCBAFGOCMDKKDBIFNCOEOABKIKJMDIGPD(ddPlanets.FullName)
            Case PGNAFHGEMBHLOHGDPILPGKAAKMGPJNPAAPJP.CONSTRUCTIONS
                JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.GHNMCBAFGOCMDKKDBIFNCOEOABKIKJMDIGPD(ddConstructions.FullName)
        End Select
    End Sub
End Class
End Namespace
