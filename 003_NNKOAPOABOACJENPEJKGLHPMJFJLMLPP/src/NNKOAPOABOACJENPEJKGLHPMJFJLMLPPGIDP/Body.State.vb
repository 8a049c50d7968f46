' Exposes a Body's state, held in EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP (its field names match the
' private structure JCMKAFPFBOKHGJBBFFGIMCBILAFBKLCMNBHH), through accessor functions and
' properties marked XmlIgnore, so XML serialization skips these wrappers. Most members read or
' write a single field. The LAMLGGIJMCPGPNJMOEBHEDEPAGAFMHOGLABJ setter resets two vectors when
' its flag turns on. The MKFPKPFLFAPILCNOBGBFEFCDLFIJALOMHFBH setter passes a real change on to
' several DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC objects keyed by
' KLNPPMDKIBENIKFPJHDJLNEPLNOIHEMGAEPA. AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM reflects
' IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP only after KNPBMHAFCHAEIAONMLLODHFFFNEODMJIAPHH has run.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Body
    ''' <summary>
    ''' When AALKBNPHMLEBGCHLGLCLFOJIPHGABMDBCMDD is off, MODCLIOINPNHLMODHJKPAPDLHOFAOFIEMDHA is
    ''' never consulted and the result is the constant (1, 1, 1, 1).
    ''' </summary>
    Public Function GKICFGLLPPOBNCPBOGMKEIEPKAOBCKOFKPMG() As TV_4DVECTOR
        If AALKBNPHMLEBGCHLGLCLFOJIPHGABMDBCMDD Then
            Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MODCLIOINPNHLMODHJKPAPDLHOFAOFIEMDHA.MAAEPCNDOFIMCDIBPMCJLDIKOAIKDLPNALFB()
        Else : Return New TV_4DVECTOR(1.0F, 1.0F, 1.0F, 1.0F)
        End If
    End Function
    ''' <summary>
    ''' This property and ColorReal pass straight through to stored colour fields, so they add no
    ''' conversion or validation.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore>
    Public Property ColorVivid As TV_COLOR
        Get
            Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK
        End Get
        Set(value As TV_COLOR)
            EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK = value
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnore>
    Public Property ColorReal As TV_COLOR
        Get
            Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF
        End Get
        Set(value As TV_COLOR)
            EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF = value
        End Set
    End Property
    ''' <summary>
    ''' A negative GBGJBCONECFKPJKACPHKFHNMEDMPOBPPMFCO gives False whatever
    ''' ECCKECGEOHBBMLDEJPCMJMJDHLKEPGHCAKMC holds; for example -1 gives False, while 0 with the
    ''' flag set gives True.
    ''' </summary>
    Public Function GOEPJBKPAANLCHBAPDKOGLCLDKDIOPIGHAJP() As Boolean
        If EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.GBGJBCONECFKPJKACPHKFHNMEDMPOBPPMFCO >= 0 And ECCKECGEOHBBMLDEJPCMJMJDHLKEPGHCAKMC Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns the raw value, which can be negative; GOEPJBKPAANLCHBAPDKOGLCLDKDIOPIGHAJP treats
    ''' values below zero as failing its test.
    ''' </summary>
    Public Function DANEFOPBDGFCGFCPALEBELJBEFFBOMFGGHBE() As Integer
        Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.GBGJBCONECFKPJKACPHKFHNMEDMPOBPPMFCO
    End Function
    Public Function FIONIDNMOMFGEAPKEJBAMJNEMBJEMKMKGJMM() As Boolean
        If NLNKMOODMPAGMKBOEJPKNHNOMKCDKOEKEDPH IsNot Nothing Then
            Return True
        End If
        Return False
    End Function
    Public Function HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF() As Integer
        Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FDNOKFPPCMNGGFBFKDLDDELMEPALCOGMMELC
    End Function
    ''' <summary>
    ''' As a value type, copying an instance copies every field, but the array
    ''' MCAKHPFMPHGAJFIMLPIOFKNBLAHECJDMMBKM is copied by reference, so both copies share its
    ''' elements.
    ''' </summary>
    Private Structure JCMKAFPFBOKHGJBBFFGIMCBILAFBKLCMNBHH

        Public FDNOKFPPCMNGGFBFKDLDDELMEPALCOGMMELC As Integer
        Public GBGJBCONECFKPJKACPHKFHNMEDMPOBPPMFCO As Integer
        Public BECFJNGECDGAPMOIPNOCJLJMDIJBNFGLKGBE As Integer
        Public MHJFCEJDHFLGFMCFCFJDLEGCBHFJCJOBOGDN As String
        Public CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH As String
        Public OMCBKOPAODCLNPKPNGHBDIHPNKIGFOLBADCE As String
        Public ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ As String
        Public PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM As String
        Public BOJKIMMIIBHMKHLIKDJCMEGIKMDLGNDNLBEF As VectorMath.DVector3
        Public IODHPFNIPKMJBCDPJBJBMGIPGOKIOFHGLLGK As Boolean '' <= All Save
        Public BCDMCFAOEPOGFBJKKBLANAGGKFDGAIPOMNEM As Boolean '' <= All Save
        Public BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO As VectorMath.DVector3
        Public GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI As VectorMath.DVector3
        Public OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID As Double
        Public FNHEMKGCJHDFFGHILFLICCNAACJHPEMFCKDE As VectorMath.DVector3
        Public PIGJIOPHBCJLGKIAABFPHADPBLDAAGNBOIAI As VectorMath.DVector3
        Public MEEKCKEPHINLFAIJPEHDJKCODLNINKHOFJAO As VectorMath.DVector3
        Public JHBCKCCPNMJIOCFCHLFDLFNOHEPAGLBGFOPI As VectorMath.DVector3
        Public BKKOKFKLIDLJKGENFKIBMFALGAFKMBJKNPPP As TV_3DVECTOR
        Public IPAKHIIFHHJKJFBKIDKLHJFBLAAFBILONIAJ As TV_3DVECTOR
        Public IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP As Double
        Public JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK As Double
        Public BCLFGHCNBAGKADFCHPOBMIMIBLAANGDADOLO As Single
        Public IBELMIDGBFBAHCGHBFBFLHHGHLIDJPFEGOKE As Single
        Public MODCLIOINPNHLMODHJKPAPDLHOFAOFIEMDHA As AEMOKJFILOKKBDFNFJIPKPIHJHDKKMNBJCPO
        Public HPMFAPGHKFJBLDHLKKOBNEDJALIGJDDMGCAK As TV_COLOR
        Public ADEAPCHNEJEAGAODNANOKMHMCOHNKHAECMDF As TV_COLOR
        Public JEAEHBIGDNGFENHHKGHPPMBCBAOILMKEDHEL As Double
        Public CDACGCMAHDIOFCJDBGAIBKPELFFEKNJCCMLA As Double
        Public KMHCMBBNBAKJJMFNONCIDBGAFDOJDDMGFCGJ As Integer
        Public MGFFPFCGHLLMGKIMNKCHADDLBIJDDEEECMMN As Boolean
        Public KJBNANEDANEBJHMFJNKGNDIFFLDDPPAJBEOF As Double
        Public CBMNCLPLCFDMOGDJKGDEEEIAHANGMDAADMFA As Boolean '' <= All Save
        '''''''Personal Gameplay Param''''''''''''
        '' BASIC
        Public KLNPPMDKIBENIKFPJHDJLNEPLNOIHEMGAEPA As Integer 'Basic Level pour le Leve Up
        Public MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP As Integer                 'Regroupe toute les Xp de tous les Joueurs
        Public CDAPADEHFGCJLPPMDJECHKLKDEKJLLKPDCHD As String                  'Name of Player
        Public BPMABFHEMFINOFANPGHOHCKMPAIBONMGOKLJ As Boolean '' <= All Save
        Public KGEJGOOEMENBLADAJNLHGFGOOHNBAOFOBJDA As Integer
        Public DBHMNAMAKJIFGBFEIOGFKDLPPMKHKAFPGPEL As Integer
        Public CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG As Integer
        Public MPGHLIIEPAILDHILACGHIDJANMHJFDDFJBFL As Single 'Multiply XP of For /ELEVEL to let more XP
        Public JFDDOPDMPCBBGJHCFKHFKLMAEDDHLMJJNGNP As Double
        '''''Player/Enemy /DeathAction/Crates System'''''
        '' From this start the advance system to Have a specific Life/Armor To specific type Enemy
        '' Player
        Public MCAKHPFMPHGAJFIMLPIOFKNBLAHECJDMMBKM As PENEDIBMHKDGFPCKLLADPFFAPELIKHLCBHEM() 'Array To Play with loot in MultiJoueur
        '' Create a System For Each Armor Type
        Public KKOGGJJLOPMIIDFMJAMPGEBMOKGGLHEGAGIO As Integer 'Max Different Armor Based
        Public FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA As JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK   'Type of Cristal--------------------0:None---1:Red---2:Blue----3:Average
        '' Drop/Loot
        Public FGCAPEMECLCEKCDJMDLBGKGGEIKAECPEGBBC As String 'Name of the last crates
        Public CMKJFBMCOOMPDAIMEKBBFGGFGPGMHBMKOGBB As Single ' Time of immunity after shoot
        ''GameplayActions
        Public NIGOPJHJMNCAJIOGAHHHPOBKDNFNNEIDIPPA As VectorMath.DVector3
        Public OHMBIHEMAMCBOHMHPBDJPCHNIBFDDEBDGBBP As VectorMath.DVector3
        Public GIAFFMBMJDDDNEECCFEIPHNLECJEPAMJGAHF As VectorMath.DVector3
        Public ODFOODDFLLLOLKMGMKMABLGDEBGPLDKGEJGK As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        Public PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA As VectorMath.DVector3
        Public BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG As VectorMath.DVector3
        Public KGPIHNKLGEKLJCGOBHHKHCNGHCHOAJOKFAKF As Double
        Public PPPHKOGFNJAOPBMJMIDJLAAHNEBKLOJPKACO As Double
    End Structure
    ''' <summary>
    ''' Element type of MCAKHPFMPHGAJFIMLPIOFKNBLAHECJDMMBKM: one Integer and two Double values per
    ''' entry.
    ''' </summary>
    Private Structure PENEDIBMHKDGFPCKLLADPFFAPELIKHLCBHEM
        Public HCIJMJKNBJDLBGEKKJILEMFBELOBFEONLNJB As Integer
        Public JLCFIACMDKIIGJCMPIOLLBOAOACMNFNFDLAM As Double
        Public GEPNNNLGLHOPMMFAFLHIBKFCAHILDEALFMDH As Double
    End Structure

    ''' <summary>
    ''' Does nothing while HKIHDOMDGFOOLMJCLAKNEIODPALFANEHCKFH is False, so
    ''' FKOEOGMCLENCJKJBOLOJGMIPECKOPFBDJDNI keeps its previous value in that case.
    ''' </summary>
    Public Sub KNPBMHAFCHAEIAONMLLODHFFFNEODMJIAPHH()
        If HKIHDOMDGFOOLMJCLAKNEIODPALFANEHCKFH Then
            ' Exact comparison on a Double: 0.5 or even 1E-9 sets the flag True, and only an exact
            ' 0 sets it False.
            If EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = 0 Then FKOEOGMCLENCJKJBOLOJGMIPECKOPFBDJDNI = False Else FKOEOGMCLENCJKJBOLOJGMIPECKOPFBDJDNI = True
        End If
    End Sub
    <System.Xml.Serialization.XmlIgnore>
    Public Property LAMLGGIJMCPGPNJMOEBHEDEPAGAFMHOGLABJ As Boolean
        Get
            Return HKIHDOMDGFOOLMJCLAKNEIODPALFANEHCKFH
        End Get
        Set(value As Boolean)
            ' Runs only on a False to True change, tested against the old value before the
            ' assignment below. Moving the assignment above this test would stop the reset.
            If Not HKIHDOMDGFOOLMJCLAKNEIODPALFANEHCKFH And value Then
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.PODLBINMNPOFBFPCFMLHEFOJNEDFKAOKKPFA = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
            End If
            ' Stores any value, so setting True twice resets the vectors only on the first call.
            HKIHDOMDGFOOLMJCLAKNEIODPALFANEHCKFH = value
        End Set
    End Property
    ''' <summary>
    ''' Plain access to the flag that KNPBMHAFCHAEIAONMLLODHFFFNEODMJIAPHH also overwrites, so a
    ''' value set here lasts only until that routine next runs with
    ''' HKIHDOMDGFOOLMJCLAKNEIODPALFANEHCKFH True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore>
    Public Property AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM As Boolean
        Get
            Return FKOEOGMCLENCJKJBOLOJGMIPECKOPFBDJDNI
        End Get
        Set(value As Boolean)
            FKOEOGMCLENCJKJBOLOJGMIPECKOPFBDJDNI = value
        End Set
    End Property
    Public Function EACIMIHJAFCLAKMMHMNFFOLHPOEKBAJFEANE() As Boolean
        Return LCJDIFEMIFMIKDJBHJGMEPBKEEMKJMKGCKMI
    End Function
    <System.Xml.Serialization.XmlIgnore>
    Public Property MKFPKPFLFAPILCNOBGBFEFCDLFIJALOMHFBH As Boolean
        Get
            Return CPJGPIIBFIOANFCFPIHMFMKHMGAHJKOPOIAG
        End Get
        Set(value As Boolean)
            ' If this check with 1704 fails, the whole setter is skipped: no side effects run and
            ' the stored flag keeps its old value.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1704) Then
                ' Side effects run only when MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG returns an
                ' object and the value really changes. Assigning the current value only repeats
                ' the store below.
                If MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG() IsNot Nothing And CPJGPIIBFIOANFCFPIHMFMKHMGAHJKOPOIAG <> value Then
                    MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG().Enable(value)
                    ' A negative KGEJGOOEMENBLADAJNLHGFGOOHNBAOFOBJDA skips the indexed lookup, so
                    ' only zero or positive values reach PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF.
                    If EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KGEJGOOEMENBLADAJNLHGFGOOHNBAOFOBJDA >= 0 Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KGEJGOOEMENBLADAJNLHGFGOOHNBAOFOBJDA).Enable(value)
                    End If
                    ' Only the Blue and Average types get this call for both True and False. For
                    ' example, a Red body turning on skips it, while an Average body turning on
                    ' calls it once with True.
                    If EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA = JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Blue Or EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA = JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Average Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.CBBCBDLHCCAHNIPAPNFDLLDNMGIPKIIGELPO(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KLNPPMDKIBENIKFPJHDJLNEPLNOIHEMGAEPA, value)
                    End If
                    ' Every type turning off reaches this call, so a Blue or Average body set to
                    ' False reaches CBBCBDLHCCAHNIPAPNFDLLDNMGIPKIIGELPO through both this branch
                    ' and the one above.
                    If Not value Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CADLPHDAIFLLKANIPHOCGICPMDKBAGMIJJBE.CBBCBDLHCCAHNIPAPNFDLLDNMGIPKIIGELPO(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KLNPPMDKIBENIKFPJHDJLNEPLNOIHEMGAEPA, value)
                    End If
                    ' Runs on every real change, whatever the type, with the same key
                    ' KLNPPMDKIBENIKFPJHDJLNEPLNOIHEMGAEPA as the calls above.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KLNPPMDKIBENIKFPJHDJLNEPLNOIHEMGAEPA, value)
                End If
                ' The new value is stored once the 1704 check passes, even when
                ' MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG returned Nothing and the change was not
                ' passed on.
                CPJGPIIBFIOANFCFPIHMFMKHMGAHJKOPOIAG = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads the backing field directly rather than the property, so it has no side effects; both
    ''' flags must be set.
    ''' </summary>
    Public Function ILNFFDIMPPJMDFPNNGEPPPAAMAHIGFECPBNP() As Boolean
        Return CPJGPIIBFIOANFCFPIHMFMKHMGAHJKOPOIAG And ECCKECGEOHBBMLDEJPCMJMJDHLKEPGHCAKMC
    End Function
    ''' <summary>
    ''' Adds LCJDIFEMIFMIKDJBHJGMEPBKEEMKJMKGCKMI to the test above, so a True result here implies
    ''' ILNFFDIMPPJMDFPNNGEPPPAAMAHIGFECPBNP is also True.
    ''' </summary>
    Public Function OOBLFILKACLGMFANLNPPPHHGHOEHJJAHJNGN() As Boolean
        Return CPJGPIIBFIOANFCFPIHMFMKHMGAHJKOPOIAG And ECCKECGEOHBBMLDEJPCMJMJDHLKEPGHCAKMC And LCJDIFEMIFMIKDJBHJGMEPBKEEMKJMKGCKMI
    End Function
    '////////////////////////////// GAMEPLAY ////////////////////////////////
End Class
End Namespace
