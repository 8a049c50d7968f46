' Builds part of Body. SurfaceTemperature adds up contributions from every body of Relativistic
' type, and the list of those bodies is rebuilt at most once per frame and shared by all callers.
' Most other members pass straight through to fields of the EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP
' record. MGMGKOKOPNCGFLBJLHPBEMHNPCGKKLFGEMCO and NBMKAHIJNFJLOPBNCCGCHHMIMKBDFBIOLBKL save and
' restore position and velocity through that record, so a restore returns whatever the last save
' stored. For XML, most properties are marked XmlIgnore; the type and the position-lock flag are
' written as the "type" and "poslock" elements.
Imports MTV3D65
Imports MTV3D65.CONST_TV_VOLUMETRIC_OBJECT
Imports MTV3D65.CONST_TV_BLEND_MODE
Imports System.Xml.Serialization

Imports UniverseSandbox.FMOD_RESULT

Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath
Imports UniverseSandbox.OLGFOGKBHLFNGHOCBPLAHENLAEIFBEPGHA
Imports UniverseSandbox.KMHNDBFINAHBLDKNNCCMKNCKAFJAIOJCLCP
Imports UniverseSandbox.HGBEDIGGIEDJIHFOGDLJKKJPNEBIFIEHMEA
Imports UniverseSandbox.NODEMNMCONAKELLLMPAFDBAILGPBPHEFMOM
Imports UniverseSandbox.GJPCMHAEKIHCDNGACIPMGJMICNGMOPCCFCD
Imports UniverseSandbox.EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP
Imports UniverseSandbox.FAGLLIBPMBHNFGAHAJDFHMCGHLEBKAECJPF
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DVector3
Imports UniverseSandbox.BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID
Imports UniverseSandbox.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
Imports UniverseSandbox.KEBKGACJHLHICNHOMPEMIMNPKMJLPKJGPNGJklklklklklklklklklkl
Imports klklklklklklklklklkl.FMODFACTORY
Imports UniverseSandbox.JAOLNLNHHCMNCIDCLGKFBNDEBGFDIOKLLNPF
Imports OKNBNDHEEGMJPBKPHLMDIONABPLKIMEHJFB


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class Body

        ''' <summary>
        ''' Read-only, so XmlSerializer does not write it. The result is recomputed on every read;
        ''' only the list of contributing bodies is cached.
        ''' </summary>
        Public ReadOnly Property SurfaceTemperature As Double
            Get
                Try
                    ' Compares the list's frame stamp with the current FrameCount. The first read
                    ' in a frame rebuilds the shared list, and every later read in the same frame,
                    ' from any body, reuses it.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NKKMLALKHOPHFLDNMBOCBJOFKAPPGJHHCMMH <> DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount Then
                        ' Resets the list to a single element. Slot 0 is never filled, so entries
                        ' start at index 1 and an upper bound of 0 means the list is empty.
                        ReDim DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(0)
                        ' Candidate indices run from 1 up to the count that
                        ' IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM returns. Index 0 is never examined.
                        For ind As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                            ' Skips indices that fail the HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM
                            ' check before the entry is read. The same check guards the lookup in
                            ' INOPKEECJLEBJAOFOAALLGDDOOGLJCJJJJNG.
                            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(ind) Then
                                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ind).Type = JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Relativistic Then
                                    ' Grows the array by one slot for each match and writes the
                                    ' index into the new last slot. Three matches at indices 2, 5
                                    ' and 9 give the array {unused, 2, 5, 9}.
                                    ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM.GetUpperBound(0) + 1)
                                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM.GetUpperBound(0)) = ind
                                End If
                            End If
                        Next ind
                        ' The stamp is written only after the loop finishes. If the rebuild
                        ' throws, the stamp keeps its old value and the next read tries the
                        ' rebuild again.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NKKMLALKHOPHFLDNMBOCBJOFKAPPGJHHCMMH = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount

                    End If

                    ' True only when at least one Relativistic body was found. With none, the
                    ' property returns 0.0.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM.GetUpperBound(0) > 0 Then
                        Dim total As Double = 0
                        For ind As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM.GetUpperBound(0)
                            ' For each listed body, JIPMJCNMCBKMNGLNIEJGKDFBJKKELIMCJIOE receives
                            ' three values: that body's Temperature, its
                            ' JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, and the
                            ' LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC value of the two positions
                            ' minus both bodies' JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK. For
                            ' example, 100 with values 10 and 20 gives 70. The contributions are
                            ' summed into total.
                            total += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JIPMJCNMCBKMNGLNIEJGKDFBJKKELIMCJIOE(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(ind)).Temperature, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(ind)).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, VectorMath.DVector3.LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(ind)).Position, Position) - EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.IGLKMMMANMKBLMDKMFIHEBEIPOJEELJHHAPM(ind)).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)
                        Next ind
                        ' Turns the summed contributions into the result by combining total with
                        ' three values from this body.
                        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FHCAEPKBJMOPPDPAHAMGNHADEFIBNDKJOCOE(total, GHCJFOBNPPOIJBDKKCONBCBMLJKMFLCIJFGA, PDIEHMEAEJHADOIAIPMPAJMMIHLNMACDJGKA, PKKAGOBBJMLEHEGDCHGDJPLNFOHMOHHMDIPN)
                    Else
                        Return 0.0
                    End If
                Catch ex As Exception
                    ' Any exception is logged under the message that
                    ' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120334) returns, and the property
                    ' returns 0.0. Callers therefore see the same value for a failure as for "no
                    ' Relativistic bodies".
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120334), ex)
                    Return 0.0
                End Try
            End Get
        End Property

        ''' <summary>
        ''' This property, MAPFEAAIIGNJCHENAFGGLCBMGKDKBFCKNJCO and the "poslock" property all read
        ''' the single field DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD. Setting any one of them changes
        ''' what the others report.
        ''' </summary>
        <XmlIgnore()> _
        Public Property BEEAFILPDLBPILHNEAIDOKIPACKJMMMBGHNA As Boolean
            Get
                Return DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD
            End Get
            Set(ByVal value As Boolean)
                DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD = value
            End Set
        End Property

        ''' <summary>
        ''' Returns AALKBNPHMLEBGCHLGLCLFOJIPHGABMDBCMDD directly. No property in this class sets
        ''' that field.
        ''' </summary>
        Public Function PILLMNEAMNANEEGJJIDFMEBIFPFIKDBCGCEO() As Boolean
            Return AALKBNPHMLEBGCHLGLCLFOJIPHGABMDBCMDD
        End Function

        Public Function MAPFEAAIIGNJCHENAFGGLCBMGKDKBFCKNJCO() As Boolean
            Return DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD
        End Function

        ''' <summary>
        ''' The only member that carries DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD into XML, under the
        ''' element name "poslock". Loading a document sets the flag through this setter.
        ''' </summary>
        <XmlElement(ElementName:="poslock")> _
        Public Property MHMEKLFHNBHDDAEKBMELBCEKEKAHIBAGGMLC As Boolean

            Get
                Return DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD
            End Get
            Set(ByVal value As Boolean)
                DKCHOFPBGNBIKMODMABNPEEBBABONKLLFJKD = value
            End Set
        End Property

        ''' <summary>
        ''' Plain wrapper over ELKNNLAIAOCNOMEEHAKFJFPHAPDLDHBOGIKE. It is not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DEKKBLCGIBCMNFJBFMBPDPOEOMMAHGPEOFPE As Boolean
            Get
                Return ELKNNLAIAOCNOMEEHAKFJFPHAPDLDHBOGIKE
            End Get
            Set(ByVal value As Boolean)
                ELKNNLAIAOCNOMEEHAKFJFPHAPDLDHBOGIKE = value
            End Set
        End Property

        ''' <summary>
        ''' Plain wrapper over NBIJJCPPECPPKLLJLGEGABIEAJGKLDFDPDDF. It is not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG As Boolean
            Get
                Return NBIJJCPPECPPKLLJLGEGABIEAJGKLDFDPDDF
            End Get
            Set(ByVal value As Boolean)
                NBIJJCPPECPPKLLJLGEGABIEAJGKLDFDPDDF = value
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property GBEGEBLCFKOPKPMFBADJKLDHPIAPJCDBCBAA As Boolean
            Get
                ' True only when JJLEEDGCJEFCKNDAHNIGIHPBDJBCDGFCIFPI is False and
                ' ECCKECGEOHBBMLDEJPCMJMJDHLKEPGHCAKMC is True. The non-short-circuit And
                ' evaluates both operands, which for two Boolean fields gives the same result as
                ' AndAlso.
                Return Not JJLEEDGCJEFCKNDAHNIGIHPBDJBCDGFCIFPI And ECCKECGEOHBBMLDEJPCMJMJDHLKEPGHCAKMC
            End Get
        End Property

        ''' <summary>
        ''' Writes JJLEEDGCJEFCKNDAHNIGIHPBDJBCDGFCIFPI, so setting this to True forces
        ''' GBEGEBLCFKOPKPMFBADJKLDHPIAPJCDBCBAA to False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property OGIADBGIPBCDMNNGICEAJNMJNPLFFDCIPJOL As Boolean
            Get
                Return JJLEEDGCJEFCKNDAHNIGIHPBDJBCDGFCIFPI
            End Get
            Set(ByVal value As Boolean)
                JJLEEDGCJEFCKNDAHNIGIHPBDJBCDGFCIFPI = value
            End Set
        End Property



        Public ReadOnly Property HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA As VectorMath.DVector3
            Get
                ' Returns the position last stored by MGMGKOKOPNCGFLBJLHPBEMHNPCGKKLFGEMCO, not
                ' the current Position.
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.NIGOPJHJMNCAJIOGAHHHPOBKDNFNNEIDIPPA
            End Get
        End Property

        ''' <summary>
        ''' Must run before NBMKAHIJNFJLOPBNCCGCHHMIMKBDFBIOLBKL, because that method copies these
        ''' saved values back. A second call overwrites the earlier snapshot.
        ''' </summary>
        Public Sub MGMGKOKOPNCGFLBJLHPBEMHNPCGKKLFGEMCO()
            EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.NIGOPJHJMNCAJIOGAHHHPOBKDNFNNEIDIPPA = Position
            EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.OHMBIHEMAMCBOHMHPBDJPCHNIBFDDEBDGBBP = Velocity

            ' After saving the snapshot, hands the current Position to
            ' BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID, then passes it 2.0 on the next line.
            BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID.BLCLLHGDOBOBBBHLPMFBOCPJLMFIADJFFMDE(Position)

            BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(2.0)

        End Sub

        ''' <summary>
        ''' AndAlso skips the comparison whenever the first call returns False.
        ''' </summary>
        Public ReadOnly Property JAKJCBFKJPMPDIAAIFNGJPMHHEFAGGINENDG As Boolean
            Get
                ' Moving: the body's mover (NFBGKEPJ….vb) holds a value that has not reached its target yet.
                Return BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() AndAlso BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID.OBEDJGNLIEANNKCIPJPBHFKLJOPAFHPHMDIJ() <> BLENMHJCAMINCAHCDNEPONNDLJBDEMPJMEID.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL()
            End Get
        End Property

        Public Sub DNCACPHOKPDFBGGPACOFCPJBODKBFOEFBIHG()
            ' Copies the saved snapshot position into KLDOPPGCACAPHNEAAEJNLJGALKEGLCLABGEI. If no
            ' snapshot has been taken, it copies whatever value the record field already holds.
            KLDOPPGCACAPHNEAAEJNLJGALKEGLCLABGEI = EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.NIGOPJHJMNCAJIOGAHHHPOBKDNFNNEIDIPPA
        End Sub

        Public ReadOnly Property MNPOLPIFBHCGKPPFCMJKKMPALLFJFPMPMDCG As TVMesh
            Get
                ' Looks up the mesh through DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI, using the key
                ' held in FDNOKFPPCMNGGFBFKDLDDELMEPALCOGMMELC. Changing that key changes the
                ' returned mesh.
                Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FDNOKFPPCMNGGFBFKDLDDELMEPALCOGMMELC)
            End Get
        End Property

        ''' <summary>
        ''' Plain wrapper over a vector field. It is XmlIgnore, so the value is lost on save and
        ''' load.
        ''' </summary>
        <XmlIgnore()> _
        Public Property FKHCAPEJACEPFAJFIJNJLEKJMECHNNGMDFLF As VectorMath.DVector3
            Get
                Return LLDHOJGALOKKKHMHFDCKIBPGMDNPDGMEKCDP
            End Get
            Set(ByVal value As VectorMath.DVector3)
                LLDHOJGALOKKKHMHFDCKIBPGMDNPDGMEKCDP = value
            End Set
        End Property

        ''' <summary>
        ''' Plain wrapper over a second vector field. It is also excluded from XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DOLKCLHCFAIDCPAFCEIHOHPJNNLPHMOMNJGK As VectorMath.DVector3
            Get
                Return ODCLFKMICEMMGHDNBBMOELCMFKJBMAFKKFHJ
            End Get
            Set(ByVal value As VectorMath.DVector3)
                ODCLFKMICEMMGHDNBBMOELCMFKJBMAFKKFHJ = value
            End Set
        End Property

        Public Sub NBMKAHIJNFJLOPBNCCGCHHMIMKBDFBIOLBKL()
            ' Restores position and velocity together from the snapshot, so the body resumes the
            ' exact state saved by MGMGKOKOPNCGFLBJLHPBEMHNPCGKKLFGEMCO.
            Position = EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.NIGOPJHJMNCAJIOGAHHHPOBKDNFNNEIDIPPA
            Velocity = EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.OHMBIHEMAMCBOHMHPBDJPCHNIBFDDEBDGBBP
        End Sub

        ''' <summary>
        ''' Writes go straight to the record. INOPKEECJLEBJAOFOAALLGDDOOGLJCJJJJNG uses this same
        ''' integer as the index of the body it returns.
        ''' </summary>
        <XmlIgnore()> _
        Public Property MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP As Integer
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP
            End Get
            Set(ByVal value As Integer)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP = value
            End Set
        End Property

        Public ReadOnly Property INOPKEECJLEBJAOFOAALLGDDOOGLJCJJJJNG() As Body
            Get
                ' Uses the same check as the SurfaceTemperature loop. An index that fails it
                ' produces Nothing instead of an indexing attempt.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP) Then
                    Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP)
                End If
                ' Callers must be ready for Nothing whenever the stored index fails the check.
                Return Nothing
            End Get
        End Property

#Region "Object Specific Properties"

        ''' <summary>
        ''' The enum form is not serialized. XML round-trips through the string property below.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Type As JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA
            End Get
            Set(ByVal value As JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA = value
            End Set
        End Property

        <XmlElement("type")> _
        Public Property KPEHBCONBDPKGBCIHFFIHFKNAAJDAKHELJIN As String
            Get
                ' Maps three enum values to strings. Any other value yields Nothing, so no type
                ' text is produced for it.
                Select Case EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA
                    Case JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Relativistic : Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120420)
                    Case JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Dummy : Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120432)
                    Case JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Hierarchy : Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120448)
                    Case Else : Return Nothing
                End Select

            End Get
            Set(ByVal value As String)
                ' A Nothing value raises an exception here, because ToLower is called on it. Other
                ' input is trimmed and lowercased before matching.
                value = value.ToLower.Trim
                ' A string that matches none of the three cases leaves the current type unchanged.
                Select Case value
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120420)
                        EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA = JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Relativistic
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120432)
                        EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA = JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Dummy
                        ' Only the Dummy case also clears CBMNCLPLCFDMOGDJKGDEEEIAHANGMDAADMFA.
                        ' Switching later to another type does not set the flag back.
                        EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.CBMNCLPLCFDMOGDJKGDEEEIAHANGMDAADMFA = False
                    Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120448)
                        EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FPCLKCDFOHJPIJJPLLLCKMINCMMCKCEICMJA = JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Hierarchy
                End Select
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to a string field of the record. It is not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PIILFKFEGLDPPOFNNAPKLMFKBGEIIIKJNAKJ As String
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FGCAPEMECLCEKCDJMDLBGKGGEIKAECPEGBBC
            End Get
            Set(ByVal value As String)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.FGCAPEMECLCEKCDJMDLBGKGGEIKAECPEGBBC = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to the record's integer field of the same name. It is not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property KMHCMBBNBAKJJMFNONCIDBGAFDOJDDMGFCGJ As Integer
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KMHCMBBNBAKJJMFNONCIDBGAFDOJDDMGFCGJ
            End Get
            Set(ByVal value As Integer)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.KMHCMBBNBAKJJMFNONCIDBGAFDOJDDMGFCGJ = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to the record's Double field of the same name. It is not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CDACGCMAHDIOFCJDBGAIBKPELFFEKNJCCMLA As Double
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.CDACGCMAHDIOFCJDBGAIBKPELFFEKNJCCMLA
            End Get
            Set(ByVal value As Double)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.CDACGCMAHDIOFCJDBGAIBKPELFFEKNJCCMLA = value
            End Set
        End Property

        ''' <summary>
        ''' Pass-through to the record's Double field of the same name. It is not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property JEAEHBIGDNGFENHHKGHPPMBCBAOILMKEDHEL As Double
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.JEAEHBIGDNGFENHHKGHPPMBCBAOILMKEDHEL
            End Get
            Set(ByVal value As Double)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.JEAEHBIGDNGFENHHKGHPPMBCBAOILMKEDHEL = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike its neighbours, this property reads and writes a record field with a different
        ''' name, CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AFGBJHFOFJLLPMGNDLOLHNENOHKAHAFNPHNJ As Integer
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG
            End Get
            Set(ByVal value As Integer)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG = value
            End Set
        End Property

        Public ReadOnly Property CGHLGIDDJHEABNMEDGHNFJNEMFNFAHKGBNED As Single
            Get
                ' Read-only view of a record field. Nothing in this class assigns it.
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.IBELMIDGBFBAHCGHBFBFLHHGHLIDJPFEGOKE
            End Get
        End Property

        Public ReadOnly Property CIHEFPAFIAIMNIFGMGLCKOOBGGGIGHNOCMJO As Single
            Get
                ' Reads a field of this class rather than the record, so it is not tied to the
                ' shared record state the other properties use.
                Return BFPBPOMECPMKMJHIPBMDDBNGPOAIJGFHHFFF
            End Get
        End Property

        ''' <summary>
        ''' Pass-through to the record's Single field of the same name. It is excluded from XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property MPGHLIIEPAILDHILACGHIDJANMHJFDDFJBFL As Single
            Get
                Return EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MPGHLIIEPAILDHILACGHIDJANMHJFDDFJBFL
            End Get
            Set(ByVal value As Single)
                EALFMDGCHBLPJLNLLGNHINMBIOFGCMAEAIPP.MPGHLIIEPAILDHILACGHIDJANMHJFDDFJBFL = value
            End Set
        End Property


#End Region

    End Class

End Namespace
