' Keeps a trail of timestamped positions behind an attached Body and draws it either as textured
' mesh strips or as 3D lines. Points live in a fixed ring of 2006 slots. Each point links back to
' its predecessor, ending at -99, and Head holds the newest slot, or -1 when the trail is empty.
' HBDJ feeds positions each frame: AddPoint starts new points, UpdateHead drags the newest one
' along, and OIHJ places segment meshes between linked points and calls UpdateWidths, which
' recomputes fade, width and vertex colours. Reset paths (PBLD, CNFH, OKFG) clear links and
' destroy meshes, and AMOD hides segments without destroying them.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP


    Partial Public Class JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK
        ''' <summary>
        ''' Source of the trail colour in OIHJ; cleared when the detached flag turns on.
        ''' </summary>
        Private attachedObject As Body
        Private displaySettings As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        ''' <summary>
        ''' Direction recorded by AddPoint from the previous LastPosition; HBDJ compares each
        ''' sampled direction against it to decide whether the path has turned enough to start a new
        ''' point.
        ''' </summary>
        Private lastDirection As VectorMath.DVector3
        ''' <summary>
        ''' Backing field of the OJOB property; HEBI writes it directly, which skips the property
        ''' setter's call to fade.LBBM and keeps attachedObject.
        ''' </summary>
        Private detached As Boolean
        ''' <summary>
        ''' Fade controller; its OMGC() value multiplies every point's alpha in the two colour
        ''' functions, and GBGO resets the trail once it returns 0.
        ''' </summary>
        Private fade As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        ''' <summary>
        ''' Set by EFJC to 1 + 1/MaxLength, so the fade in UpdateWidths reaches zero slightly before
        ''' the oldest counted point. For example, MaxLength 10 gives 1.1.
        ''' </summary>
        Private fadeScale As Double
        Private auxiliary As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

        ''' <summary>
        ''' Highest slot index, so the point and segment arrays each hold 2006 entries (0 to 2005).
        ''' </summary>
        Private Const MaxPoints As Integer = 2005

        ''' <summary>
        ''' Ring of trail points, indexed by slot. The COBP field links to the older neighbour (-99
        ''' ends the chain), MHKG holds the segment slot (-99 means none), NBIG holds the creation
        ''' time and DNPF holds the fade value.
        ''' </summary>
        Private points() As ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB
        ''' <summary>
        ''' Pool of segment meshes, addressed through each point's MHKG field and reused by
        ''' GetFreeSegment.
        ''' </summary>
        Private segments() As LCFCIPLMLNPDOKAIAJHANFCBCOABJDEJDKKD
        ''' <summary>
        ''' Mutable trail state shared by every method; being a Structure field, its members are
        ''' updated in place.
        ''' </summary>
        Private state As BeamState

        ''' <summary>
        ''' Bookkeeping for the ring and the rendering pass; the fields without comments below are
        ''' not read or written in this class.
        ''' </summary>
        Private Structure BeamState
            Public Active As Boolean
            ''' <summary>
            ''' Number of stored points, capped at MaxPoints by AddPoint; HBDJ forces a new point
            ''' while it is 0 or 1.
            ''' </summary>
            Public Count As Integer
            ''' <summary>
            ''' Slot of the newest point, or -1 when empty; it wraps from 2005 back to 0.
            ''' </summary>
            Public Head As Integer
            Public Length As Single
            Public SpareA As Single
            Public SpareB As Single
            ''' <summary>
            ''' Number of points walked when drawing; copied from a global setting by EFJC and
            ''' refreshed whenever that setting differs.
            ''' </summary>
            Public MaxLength As Integer
            Public LastPosition As VectorMath.DVector3
            Public SegmentCount As Integer
            Public Age As Double
            ''' <summary>
            ''' Set by AMOD after it releases the visible segments; OIHJ clears it and sets
            ''' NeedsRefresh when drawing resumes.
            ''' </summary>
            Public Hidden As Boolean
            Public Color As TV_COLOR
            ''' <summary>
            ''' Time stamp of the last AddPoint; EJLD skips adding when the current time still
            ''' equals it.
            ''' </summary>
            Public LastAddTime As Double
            Public SpareC As Single
            Public MinWidth As Single
            Public MaxWidth As Single
            Public Ready As Boolean
            Public SpareFlag As Boolean
            Public NeedsRefresh As Boolean
            ''' <summary>
            ''' Turn limit used by HBDJ; AMMC sets it to 0.11, with MinInterval and MaxInterval both
            ''' 1.
            ''' </summary>
            Public AngleThreshold As Single
            Public MaxInterval As Integer
            Public MinInterval As Integer
            Public Adaptive As Boolean
        End Structure

        ''' <summary>
        ''' Pool entry: a mesh plus two flags. PEEB marks the slot as handed out (cleared on hide or
        ''' release), and EJFK marks the mesh as built (checked before Destroy).
        ''' </summary>
        Public Structure LCFCIPLMLNPDOKAIAJHANFCBCOABJDEJDKKD
            Public HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO As TVMesh
            Public PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ As Boolean
            Public EJFKDBEABBOHBENKKFFGHFPBFFPFMDBIGEKP As Boolean
        End Structure

        ''' <summary>
        ''' Attaches a Body and clears the detached flag; a Nothing argument leaves everything
        ''' unchanged.
        ''' </summary>
        Public Sub KKFMBEFOAMGLJIGMIPGKFHIFOAJGICEBAMEO(ByRef target As Body)
            If Not target Is Nothing Then
                attachedObject = target
                OJOBAJBBDPHHMCOCOCFFCLEPFMKAPIKBMAKF = False
            End If
        End Sub

        ''' <summary>
        ''' True when at least one point is stored, that is, when Head is not -1.
        ''' </summary>
        Public Function GLFFFONJAAOICHHIAIEPLJGFGHFBHCHHNIGH() As Boolean
            If state.Head = -1 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Calls fade.HBDJ, then, once fade.OMGC() returns exactly 0, resets the points and
        ''' deactivates the trail through HEBI.
        ''' </summary>
        Public Sub GBGOEBFFCADDPGOPGKJCGOFGJOGEBNFDEECM()
            fade.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            If fade.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() = 0 Then
                HEBIHPJNMKPOBKNKODMIADNMNJFBEBGADPOC()
            End If
        End Sub

        ''' <summary>
        ''' Serialised under "attachto". The getter yields the attached Body's LHNA value, or
        ''' Nothing when the trail is detached or unattached.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("attachto")> Public Property BKNIGNKBAOPLLEKOJNJJFBBLGBKJBGLCKBHI As String
            Get
                If OJOBAJBBDPHHMCOCOCFFCLEPFMKAPIKBMAKF Then Return Nothing
                If Not attachedObject Is Nothing Then Return attachedObject.LHNAAKABJCFPOLLFELEOIPAHDEPIBHCLCOPA
                Return Nothing
            End Get
            Set(ByVal value As String)
                Dim target As Body
                ' Resolves the stored value back to a Body through the global lookup DHKM.
                target = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.DHKMIPCOAMMHMAHDCMIDFMGCJFKONELCKNCE(value)
                ' A failed lookup marks the trail detached; if it was attached, the setter also
                ' calls fade.LBBM and drops the object.
                If target Is Nothing Then
                    OJOBAJBBDPHHMCOCOCFFCLEPFMKAPIKBMAKF = True
                Else
                    OJOBAJBBDPHHMCOCOCFFCLEPFMKAPIKBMAKF = False
                    attachedObject = target
                    ' After attaching, calls CKLA on the Body and registers this trail with it
                    ' through BMIN.
                    target.CKLAAOPECKNDJDDKKHMHPGMDHDIJIJDMHDDC()
                    target.BMINMAFIMNJCLOLELFMMDHAGEIDPMBBOKODB(Me)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Serialised as repeated "point" elements. The getter lists points newest first by
        ''' following links from Head, and the setter rebuilds the ring from such a list.
        ''' </summary>
        <Xml.Serialization.XmlElement("point")> Public Property BDKAIKIOKGLPLHIFPLAEDCPADMBAAOLAHOGF As ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB()
            Get
                Dim result As New List(Of ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB)
                Dim index As Integer
                ' An empty trail (Head -1) serialises as an empty array.
                index = state.Head
                If index = -1 Then Return result.ToArray
                ' Bounded by the slot count as well as by the -99 end marker, so at most 2006
                ' entries are emitted.
                For x As Integer = 0 To MaxPoints
                    result.Add(points(index))
                    index = points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                    If index = -99 Then Exit For
                Next
                Return result.ToArray
            End Get
            Set(ByVal value As ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB())
                ' Reverses the incoming newest-first list so the oldest point lands in slot 0
                ' before HLJN relinks the slots.
                Array.Reverse(value)
                points = value
                HLJNHBNEJEFDKGHGAJFGBCFDCEENPKMKFKIO()
            End Set
        End Property

        ''' <summary>
        ''' Relinks a freshly loaded points array. For example, three loaded points in slots 0..2
        ''' get links -99, 0 and 1, and Head becomes 2.
        ''' </summary>
        Public Sub HLJNHBNEJEFDKGHGAJFGBCFDCEENPKMKFKIO()
            ' When the check with argument 2196 returns True, the array is left as loaded.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2196) Then Exit Sub
            ' Grows the loaded array to the full 2006 slots, keeping the loaded entries at the
            ' front.
            ReDim Preserve points(MaxPoints)
            ' Slot 0 becomes the chain end when it still carries the -9999 link.
            If points(0).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -9999 Then points(0).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99
            Dim nextIndex As Integer = 0
            ' Empty slots get new point objects. Only loaded points whose link equals -9999 are
            ' chained to the slot before them, and nextIndex ends up at the newest slot.
            For index As Integer = 1 To MaxPoints
                If points(index) Is Nothing Then
                    points(index) = New ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB
                Else
                    If points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -9999 Then
                        points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = nextIndex
                        nextIndex += 1
                    End If
                End If
            Next
            state.Head = nextIndex
            ' Points the display settings at the shared DCEP object after loading.
            CCEDAPFBFMDJGHECDLDJKCFCKADFKPAKHFIJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI)
        End Sub

        Public Sub CCEDAPFBFMDJGHECDLDJKCFCKADFKPAKHFIJ(ByVal value As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI)
            displaySettings = value
        End Sub

        ''' <summary>
        ''' Allocates both 2006-slot arrays before INOD runs.
        ''' </summary>
        Public Sub New()
            MyBase.new()
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
            points = New ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB(MaxPoints) {}
            segments = New LCFCIPLMLNPDOKAIAJHANFCBCOABJDEJDKKD(MaxPoints) {}
            INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP()
        End Sub

        ''' <summary>
        ''' Clears all points and segments, deactivates the trail and sets the detached field
        ''' directly, so the fade and the attached object are left untouched.
        ''' </summary>
        Public Sub HEBIHPJNMKPOBKNKODMIADNMNJFBEBGADPOC()
            PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD()
            state.Active = False
            detached = True
        End Sub

        ''' <summary>
        ''' Not serialised. Setting it True while currently attached calls fade.LBBM and drops
        ''' attachedObject; setting it True again, or setting it False, only stores the value.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property OJOBAJBBDPHHMCOCOCFFCLEPFMKAPIKBMAKF As Boolean
            Get
                Return detached
            End Get
            Set(ByVal value As Boolean)
                If value = True And Me.detached = False Then
                    fade.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
                    attachedObject = Nothing
                End If
                Me.detached = value
            End Set
        End Property

        Public Function DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() As Boolean
            Return state.Active
        End Function

        ''' <summary>
        ''' Destroys every built segment mesh and clears every point's segment link, then replaces
        ''' the pool with a fresh array and resets the segment count. It runs only when the check
        ''' with argument 2204 returns True.
        ''' </summary>
        Public Sub OKFGNJLCNNHFKFPOBKEJECEJGIBDMCFGIHPN()
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2204) Then Exit Sub
            For i As Integer = 0 To MaxPoints
                points(i).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
                ' Only built meshes are disabled and destroyed, so entries that were never built
                ' are skipped.
                If segments(i).EJFKDBEABBOHBENKKFFGHFPBFFPFMDBIGEKP Then
                    segments(i).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.Enable(False)
                    segments(i).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.Destroy()
                    segments(i).EJFKDBEABBOHBENKKFFGHFPBFFPFMDBIGEKP = False
                    segments(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
                End If
            Next
            ' ReDim without Preserve replaces the pool with default entries, so stale mesh
            ' references are dropped.
            ReDim segments(MaxPoints)
            state.SegmentCount = 0
        End Sub

        ''' <summary>
        ''' Clears Ready, and for each point that still owns a segment, clears both its segment link
        ''' and its chain link.
        ''' </summary>
        Public Sub CNFHAPDDBOIKOOMIOLKKOINIHGGMKKHHJNDH()
            state.Ready = False
            For i As Integer = 0 To MaxPoints
                If points(i).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                    points(i).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
                    points(i).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99
                End If
            Next
        End Sub

        ''' <summary>
        ''' Full reset: the trail becomes empty (Head -1, Count 0), links are cleared and segment
        ''' meshes are destroyed. It is used by HEBI.
        ''' </summary>
        Public Sub PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD()
            ' LastPosition is reset, so the next AddPoint measures lastDirection from this value.
            state.LastPosition = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
            state.Count = 0
            state.Head = -1
            CNFHAPDDBOIKOOMIOLKKOINIHGGMKKHHJNDH()
            OKFGNJLCNNHFKFPOBKEJECEJGIBDMCFGIHPN()
        End Sub

        ''' <summary>
        ''' Moves the newest point to the current position and stamps it with the current time and
        ''' full fade, so the head follows the object between new points. When the check with
        ''' argument 2208 returns True, the head is left as it is.
        ''' </summary>
        Private Sub UpdateHead(ByVal position As VectorMath.DVector3)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2208) Then Exit Sub
            points(state.Head).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = 1
            points(state.Head).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = position
            points(state.Head).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
            ' The head segment is restretched only when the global NPPK flag is set and the head
            ' already owns a segment.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ = True AndAlso points(state.Head).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                ' Length is derived from the difference between the new position and the
                ' predecessor's position.
                Dim length As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(position, points(points(state.Head).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM))
                segments(points(state.Head).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetScale(1, 1, length)
                Dim lookTarget As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(position)
                ' The predecessor's position is passed with its age, and the mesh is placed there
                ' and turned to face the head. In the mesh's own frame, z runs from the older
                ' point to the newer one.
                Dim origin As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(points(state.Head).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(points(state.Head).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL)
                segments(points(state.Head).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetPosition(origin.x, origin.y, origin.z)
                segments(points(state.Head).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.LookAtPoint(lookTarget)
            End If
        End Sub

        ''' <summary>
        ''' Adds a point at the position unless one was already added at this exact time, and places
        ''' its segment when both global conditions hold. With refresh True it also subtracts the
        ''' global offset and redraws.
        ''' </summary>
        Public Sub EJLDLCDLPHALDIAIPHBBDLHLOICDMCADEJFK(ByVal position As VectorMath.DVector3, Optional ByVal refresh As Boolean = False)
            ' The offset is subtracted only when refresh is True; HBDJ subtracts it itself and
            ' calls this method with refresh False, so it is never removed twice.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OKGPJKEAINKJIPNAHODHCEONOEIEAIJMNLNL And refresh = True Then
                position -= DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AFFHKINDMFPHMOEGGBCEILAEHNEADGEPPODJ
            End If
            ' Guards against two points with the same time stamp, except when the trail is empty.
            If state.LastAddTime <> DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() Or state.Head = -1 Then
                AddPoint(position)
            End If
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ Then
                PlaceSegment(state.Head)
            End If
            ' Redraws the trail immediately through OIHJ.
            If refresh Then OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
        End Sub

        ''' <summary>
        ''' Appends a point at the next ring slot and makes it the new head, linked back to the
        ''' previous head. When the check with argument 2212 returns True, nothing is added.
        ''' </summary>
        Private Sub AddPoint(ByVal position As VectorMath.DVector3)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2212) Then Exit Sub
            ' A repeat of the last position is ignored unless the trail is empty.
            If position = state.LastPosition And state.Head <> -1 Then Exit Sub
            Dim slot As Integer
            Dim previous As Integer = state.Head
            ' The first point gets the -99 end marker instead of the -1 empty marker.
            If previous = -1 Then previous = -99
            ' Measured against LastPosition before callers update it.
            lastDirection = (position - state.LastPosition).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
            state.Count += 1
            ' Head advances even after Count has reached its cap, so once the ring is full the
            ' oldest slot is overwritten.
            state.Head += 1
            If state.Count > MaxPoints Then state.Count = MaxPoints
            ' Wraps 2005 to 0. After a wrap, an old link can point at the reused slot, which is
            ' why every walk in this class also stops on a loop count.
            If state.Head > MaxPoints Then state.Head = 0
            slot = state.Head
            ' The new point starts with zero fade, no segment (-99) and the current time;
            ' UpdateHead later raises its fade to 1.
            points(slot).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = previous
            points(slot).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = 0
            points(slot).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
            points(slot).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = position
            points(slot).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
            state.LastAddTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
        End Sub

        ''' <summary>
        ''' Sets the sampling parameters HBDJ uses. With both intervals at 1, the interval clamps to
        ''' 1 after the first sampled frame, so later frames are all sampled.
        ''' </summary>
        Public Sub AMMCFOGCLJLLAKNIGPHHHKBNEDBPBCKCEOPF()
            state.AngleThreshold = 0.11
            state.MaxInterval = 1
            state.MinInterval = 1
            state.Adaptive = True
        End Sub

        ''' <summary>
        ''' Draws the trail as 3D lines from the head back through at most MaxLength links. It runs
        ''' only when the check with argument 2216 returns True, the trail is active and BJPM()
        ''' returns True.
        ''' </summary>
        Public Sub ICOEECCNIKHAOGDJLDOLDILLKPPMIEJOJLKO()
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2216) Then Exit Sub
            If state.Active = False Then Exit Sub
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() = True Then
                Dim current As Integer = state.Head
                If current = -1 Then Exit Sub
                ' A trail with one point has no line to draw.
                If points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99 Then Exit Sub
                ' Each line runs from the predecessor's position to the current point's position,
                ' both passed through HKKJ with their ages.
                For x As Integer = 1 To state.MaxLength
                    Dim lineStart As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL)
                    Dim lineEnd As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(current).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(current).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL)
                    ' The newer end uses the point's own colour and the older end uses the
                    ' predecessor's, matching the vertex colours set in UpdateWidths.
                    Dim colorStart As Integer = KEFCEIJHKCKAEJAAPEHCMBLOBHCFHLBINJCA(current)
                    Dim colorEnd As Integer = AINCOJDOMFNIDGFNIIKAKMEFDANEEEGHIKHF(current)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Line3D(lineStart.x, lineStart.y, lineStart.z, lineEnd.x, lineEnd.y, lineEnd.z, colorEnd, colorStart)
                    current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                    ' Stops before stepping onto a point with no predecessor, so the oldest point
                    ' is only ever a line end.
                    If points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99 Then Exit For
                Next
            End If
        End Sub

        ''' <summary>
        ''' Per-frame feed from the owner: adjusts the position by the global offset, decides on
        ''' sampled frames whether the path has turned enough to start a new point, then drags the
        ''' head along, stores the colour and redraws.
        ''' </summary>
        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(ByVal position As VectorMath.DVector3, ByVal color As TV_COLOR, ByVal width As Single)
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2220) Then Exit Sub
            ' The global offset is subtracted before any comparison, so stored positions share the
            ' same frame of reference.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OKGPJKEAINKJIPNAHODHCEONOEIEAIJMNLNL Then
                position -= DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AFFHKINDMFPHMOEGGBCEILAEHNEADGEPPODJ
            End If
            If Not state.Active Then Exit Sub
            ' Static locals in an instance method keep their values per instance between calls.
            ' The interval starts at 2, and the offset is a random 0, 1 or 2 taken once per
            ' instance.
            Static interval As Integer = 2
            Static offset As Integer = CInt(Rnd() * interval)
            Dim sampleFrame As Boolean
            Dim addNew As Boolean = False
            sampleFrame = False
            ' A frame is sampled when FrameCount plus offset divides evenly by the interval. For
            ' example, with interval 2 and offset 1, frame 5 gives 6/2 = 3 and is sampled, while
            ' frame 6 gives 3.5 and is not.
            If (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount + offset) / interval = Int((DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount + offset) / interval) Then
                sampleFrame = True
            End If
            ' The first point is added right away, and sampling is skipped for that frame.
            If state.Head = -1 Then
                sampleFrame = False
                AddPoint(position)
                state.LastPosition = position
            End If
            ' Reloads MaxLength and fadeScale when the global length setting changes.
            If state.MaxLength <> DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.LLPIOHIAJOMECLPFBFIGBPBJOGOHBHEOCCNC Then
                EFJCDCMJEBGNFNLMICMBIAGJNKPMJCFFDBGD()
            End If
            ' The sampled direction is compared with lastDirection through MCOD and CIND, and the
            ' result is treated as an angle.
            If sampleFrame Then
                Dim direction As VectorMath.DVector3 = (position - state.LastPosition).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
                Dim dot As Double = direction.MCODNGMCODOFEPGGAPDBIMCMEHCOMEJKOHCJ(lastDirection)
                Dim angle As Single = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(dot))
                ' With the default threshold 0.11, an angle above 0.11 starts a new point.
                If angle > state.AngleThreshold Then addNew = True
                ' Above 1.11 the interval shrinks and below -0.89 it grows; both are then clamped
                ' to MinInterval..MaxInterval.
                If angle > state.AngleThreshold + 1 Then interval -= 1
                If angle < state.AngleThreshold - 1 Then interval += 1
                If interval > state.MaxInterval Then interval = state.MaxInterval
                If interval < state.MinInterval Then interval = state.MinInterval
                ' The first two points are always added on a sampled frame, whatever the angle.
                If state.Count = 0 Or state.Count = 1 Then addNew = True
            End If
            ' Refresh is False, so the offset subtracted above is not subtracted again.
            If addNew Then EJLDLCDLPHALDIAIPHBBDLHLOICDMCADEJFK(position, False)
            state.LastPosition = position
            ' The head is moved to the latest position on every call, whether or not a point was
            ' added.
            UpdateHead(position)
            points(state.Head).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = color
            OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
        End Sub

        ''' <summary>
        ''' Colour for the newer end of a point's segment. Alpha is the point's fade times
        ''' fade.OMGC() times the global OMGC(), and RGB is scaled by the same alpha. For example,
        ''' fade 0.5 with both factors 1 and colour r=1 gives RGBA(0.5, …, 0.5).
        ''' </summary>
        Public Function KEFCEIJHKCKAEJAAPEHCMBLOBHCFHLBINJCA(ByVal index As Integer) As Integer
            Dim color As TV_COLOR = points(index).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB
            Dim alpha As Single = points(index).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK * fade.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(color.r * alpha, color.g * alpha, color.b * alpha, alpha)
        End Function

        ''' <summary>
        ''' Colour for the older end: uses the predecessor's fade and colour, and a point with no
        ''' predecessor gets alpha 0.
        ''' </summary>
        Public Function AINCOJDOMFNIDGFNIIKAKMEFDANEEEGHIKHF(ByVal index As Integer) As Integer
            Dim alpha As Single
            Dim color As TV_COLOR
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2224) Then
                color = points(index).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB
                If points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99 Then
                    alpha = 0
                Else
                    alpha = points(points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK * fade.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
                    color = points(points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB
                End If
            Else
                color = points(points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB
            End If
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(color.r * alpha, color.g * alpha, color.b * alpha, alpha)
        End Function

        ''' <summary>
        ''' Recomputes the age span, then each point's width and fade, and then rewrites the four
        ''' vertices of each segment with those widths and colours. It runs only when the check with
        ''' argument 2228 returns True.
        ''' </summary>
        Private Sub UpdateWidths()
            Dim colorStart As Integer
            Dim colorEnd As Integer
            Dim vertexColor As Integer
            Dim fadeValue As Double
            Dim current As Integer
            Dim normalX, normalY, normalZ As Single
            Dim tailTime As Double
            Dim targetWidth As Single
            Dim texU1, texV1, texU2, texV2 As Single
            Dim vertexX, vertexY, vertexZ As Single
            Dim nearWidth, farWidth As Single
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2228) Then Exit Sub
            state.Length = 0
            current = state.Head
            ' First walk: finds the time of the oldest point within MaxLength links, and Age is
            ' the time elapsed since then.
            For i As Integer = 1 To state.MaxLength
                tailTime = points(current).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL
                current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                If current = -99 Then Exit For
            Next
            state.Age = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - tailTime
            current = state.Head
            ' Second walk covers MaxLength + 1 points, so the oldest point of the last segment
            ' also gets a width and fade.
            For i As Integer = 1 To state.MaxLength + 1
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ = True Then
                    ' Width is computed from the point's fade, the range 0..1 and
                    ' MinWidth..MaxWidth through AJDH, then passed with the point's view position
                    ' to ACEO.
                    targetWidth = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(points(current).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK, 0, 1, state.MinWidth, state.MaxWidth))
                    Dim viewPosition As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(current).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(current).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL)
                    points(current).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(viewPosition, targetWidth)
                    ' Widths are capped at 100.
                    If points(current).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL > 100 Then
                        points(current).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL = 100
                    End If
                End If
                Dim pointAge As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(current).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL
                ' Linear fade by relative age. For example, with fadeScale 1.1 a point at half of
                ' Age gets 1 - 0.5 × 1.1 = 0.45, and the oldest gets -0.1, which is clamped to 0.
                fadeValue = 1 - pointAge / state.Age * fadeScale
                If fadeValue < 0 Then fadeValue = 0
                ' The clamped value then goes through AJDH with (0, 1, 0.25, 1) and CGDE with (0,
                ' 0.6, 0.9, 1) before being stored as the point's fade.
                fadeValue = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(fadeValue, 0, 1, 0.25, 1)
                fadeValue = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CGDEFBJDLKJJJIMCCBMGPDCCIHIHNAIHBCGL(fadeValue, 0, 0.6, 0.9, 1)
                points(current).DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = CSng(fadeValue)
                current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                If current = -99 Then Exit For
            Next
            ' Without the NPPK flag there are no segment meshes to update, so the method ends
            ' after the fade pass.
            If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ Then Exit Sub
            current = state.Head
            For i As Integer = 1 To state.MaxLength
                If points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                    colorStart = KEFCEIJHKCKAEJAAPEHCMBLOBHCFHLBINJCA(current)
                    colorEnd = AINCOJDOMFNIDGFNIIKAKMEFDANEEEGHIKHF(current)
                    ' The oldest point in the chain uses its own width at both ends.
                    If points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO <> -99 Then
                        nearWidth = points(current).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL
                        farWidth = points(points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL
                    Else
                        nearWidth = points(current).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL
                        farWidth = points(current).AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL
                    End If
                    Try
                        ' Vertices 0 and 2 sit at the mesh's z=0 end, the older point, so they get
                        ' farWidth and colorEnd. Vertices 1 and 3 get nearWidth and colorStart,
                        ' and only x is changed; y, z, normals and texture coordinates are kept.
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.GetVertex(0, vertexX, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, vertexColor)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetVertex(0, -0.5F * farWidth, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, colorEnd)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.GetVertex(1, vertexX, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, vertexColor)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetVertex(1, -0.5F * nearWidth, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, colorStart)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.GetVertex(2, vertexX, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, vertexColor)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetVertex(2, 0.5F * farWidth, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, colorEnd)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.GetVertex(3, vertexX, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, vertexColor)
                        segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetVertex(3, 0.5F * nearWidth, vertexY, vertexZ, normalX, normalY, normalZ, texU1, texV1, texU2, texV2, colorStart)
                    Catch ex As Exception
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131156), ex)
                        KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.FMBEOLAEBBHPJDLAMKOLPIFIPJNEAMIFNBLK()
                    End Try
                End If
                current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                If current = -99 Then Exit For
            Next
        End Sub

        ''' <summary>
        ''' Returns a pool slot for a new segment. When the check with argument 2232 returns False,
        ''' the first slot 0..SegmentCount not marked in use is returned; otherwise SegmentCount
        ''' grows by one and is returned. Counts past MaxPoints are logged and clamped to MaxPoints.
        ''' </summary>
        Private Function GetFreeSegment() As Integer
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2232) Then
                ' The scan includes SegmentCount itself, so a freshly reset pool returns slot 0
                ' first.
                For index As Integer = 0 To state.SegmentCount
                    If segments(index).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False Then Return index
                Next
                ' Only reached when every scanned slot is in use.
                state.SegmentCount += 1
            End If
            ' When the check returns True, the scan and increment are skipped, and the current
            ' SegmentCount is returned after this clamp.
            If state.SegmentCount > MaxPoints Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131232) & state.SegmentCount & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131264), Nothing)
                state.SegmentCount = MaxPoints
            End If
            Return state.SegmentCount
        End Function

        ''' <summary>
        ''' Places the segment ending at the given point, running from its predecessor to the point.
        ''' It acts only when the check with argument 2236 returns True and the point has a
        ''' predecessor.
        ''' </summary>
        Private Sub PlaceSegment(ByVal index As Integer)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2236) AndAlso points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO <> -99 Then
                PlaceSegment(index, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(index).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(index).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(points(index).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL))
            End If
        End Sub

        ''' <summary>
        ''' Ensures the point owns a segment, building the mesh on first use, then stretches it
        ''' along z to the distance between origin and target, places it at origin and turns it
        ''' toward target.
        ''' </summary>
        Private Sub PlaceSegment(ByVal index As Integer, ByVal target As TV_3DVECTOR, ByVal origin As TV_3DVECTOR)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2240) Then Exit Sub
            Dim segmentIndex As Integer
            ' A point that already owns a segment keeps it and is only repositioned.
            If points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                segmentIndex = points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG
            Else
                points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = GetFreeSegment()
                segmentIndex = points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG
                ' A mesh is built only once per pool slot; reused slots keep their geometry.
                If segments(segmentIndex).EJFKDBEABBOHBENKKFFGHFPBFFPFMDBIGEKP = False Then
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder()
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetMeshFormat(160)
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetPrimitiveType(CONST_TV_PRIMITIVETYPE.TV_TRIANGLESTRIP)
                    ' Four vertices form a unit strip from x = -0.5 to 0.5 and z = 0 to 1, so
                    ' SetScale on z stretches it to the segment length and UpdateWidths rewrites x
                    ' for the width.
                    segments(points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.AddVertex(-0.5, 0, 0, 0, 1, 0, 0, 0, 0, 0, 0)
                    segments(points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.AddVertex(-0.5, 0, 1, 0, 1, 0, 0, 1, 0, 1, 0)
                    segments(points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.AddVertex(0.5, 0, 0, 0, 1, 0, 1, 0, 1, 0, 0)
                    segments(points(index).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.AddVertex(0.5, 0, 1, 0, 1, 0, 1, 1, 1, 1, 0)
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131310)))
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetLightingMode(CONST_TV_LIGHTINGMODE.TV_LIGHTING_NONE)
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetBlendingMode(CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
                    segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetAlphaTest(False, 128, False)
                    ' Marks the mesh as built so OKFG knows to destroy it.
                    segments(segmentIndex).EJFKDBEABBOHBENKKFFGHFPBFFPFMDBIGEKP = True
                End If
                ' Enabling and marking the slot in use happen for both new and reused slots.
                segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.Enable(True)
                segments(segmentIndex).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
            End If
            ' Distance is measured between the adjusted end positions passed in.
            Dim distance As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Distance(target, origin)
            segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetScale(1, 1, distance)
            segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetPosition(origin.x, origin.y, origin.z)
            segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.LookAtPoint(target)
        End Sub

        ''' <summary>
        ''' Releases the segments of the visible points without destroying their meshes, so
        ''' GetFreeSegment can hand them out again, and marks the trail hidden. It runs only when
        ''' the trail is active, not already hidden, and the check with argument 2244 returns False.
        ''' </summary>
        Public Sub AMODIONKKLFPLGDJFACDDLKFAPHJJFDCDCKJ()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2244) Then Exit Sub
            If state.Active = True AndAlso state.Hidden = False Then
                Dim current As Integer = state.Head
                If current <> -1 Then
                    ' Walks MaxLength + 1 points, matching the range UpdateWidths covers.
                    For x As Integer = 1 To state.MaxLength + 1
                        If current = -99 Then Exit For
                        If points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                            segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.Enable(False)
                            segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
                            points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
                        End If
                        current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                    Next
                End If
                ' Set even when the trail is empty, so a later draw knows to rebuild.
                state.Hidden = True
            End If
        End Sub

        ''' <summary>
        ''' Copies the global length setting, requests a refresh and derives fadeScale. For example,
        ''' MaxLength 20 gives 1.05.
        ''' </summary>
        Public Sub EFJCDCMJEBGNFNLMICMBIAGJNKPMJCFFDBGD()
            state.MaxLength = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.LLPIOHIAJOMECLPFBFIGBPBJOGOHBHEOCCNC
            state.NeedsRefresh = True
            fadeScale = 1 + 1 / state.MaxLength
        End Sub

        ''' <summary>
        ''' Redraw pass. It syncs colour and length from globals, then, when BJPM() returns True,
        ''' ensures and positions a segment for each of the first MaxLength points, recomputes
        ''' widths and fades, and releases segments past that length; otherwise it hides the trail.
        ''' </summary>
        Public Sub OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
            ' Static per instance; it starts with all components at 0, so the first attached
            ' colour with a nonzero RGB counts as a change.
            Static lastColor As TV_COLOR
            Dim loopIndex As Integer
            Dim stepMarker As Integer
            Dim current As Integer
            Dim segmentIndex As Integer
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2248) Then Exit Sub
            ' White is used when no Body is attached.
            Dim color As New TV_COLOR(1, 1, 1, 1)
            If Not attachedObject Is Nothing Then
                color = attachedObject.MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB
            End If
            Try
                ' Exiting inside Try leaves the catch block unused for inactive or empty trails.
                If state.Active = False Or state.Head = -1 Then Exit Sub
                ' stepMarker records how far the pass got and is logged by the catch block.
                stepMarker = 10
                ' Only a change in RGB refreshes the stored head colour; alpha differences are
                ' ignored.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.NFGIAEICIHGJHCMPIPHPLDKJDGGADEKLIIJL() And Not (lastColor.r = color.r And lastColor.g = color.g And lastColor.b = color.b) Then
                    state.NeedsRefresh = True
                    lastColor = color
                    points(state.Head).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB = color
                End If
                stepMarker = 20
                ' Keeps MaxLength in step with the global setting before the walk uses it.
                If state.MaxLength <> DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.LLPIOHIAJOMECLPFBFIGBPBJOGOHBHEOCCNC Then
                    EFJCDCMJEBGNFNLMICMBIAGJNKPMJCFFDBGD()
                End If
                stepMarker = 30
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() Then
                    ' Coming back from hidden forces a refresh, because AMOD released the
                    ' segments.
                    If state.Hidden Then state.NeedsRefresh = True
                    state.Hidden = False
                    current = state.Head
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ = True Then
                        ' Points without a segment get one here, then every segment is stretched
                        ' between its predecessor's and its own adjusted positions and passed to
                        ' GEBA.
                        For loopIndex = 1 To state.MaxLength
                            stepMarker = 40
                            If points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99 Then
                                stepMarker = 50
                                PlaceSegment(current)
                            End If
                            stepMarker = 60
                            If points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                                segmentIndex = points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG
                                stepMarker = 70
                                Dim startPosition As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL)
                                stepMarker = 80
                                Dim endPosition As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HKKJHAFBLPNINPNCNJPBFDMGNFFFCNIJIGCO(points(current).HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - points(current).NBIGJOCNGCFHJLIALNMPDKDDIOKMOLFPCAJL)
                                Dim length As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Distance(startPosition, endPosition)
                                segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetScale(1, 1, length)
                                segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.SetPosition(startPosition.x, startPosition.y, startPosition.z)
                                stepMarker = 90
                                ' Unlike PlaceSegment, this step does not call LookAtPoint; the
                                ' mesh is handed to GEBA after scaling and positioning.
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GEBAJCPCBBEJGCOPFJOAMGKKMPMCPHODKOMK(segments(segmentIndex).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO)
                            End If
                            stepMarker = 100
                            current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                            If current = -99 Then Exit For
                        Next
                    End If
                    stepMarker = 110
                    ' Widths and vertex colours are recomputed on every pass, even when no segment
                    ' moved.
                    UpdateWidths()
                    stepMarker = 120
                    state.NeedsRefresh = False
                    stepMarker = 130
                    ' current now points just past the walked range, so this loop releases
                    ' segments of points beyond MaxLength. For example, when the length drops from
                    ' 30 to 20, points 21 onward give up their segments.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ = True Then
                        For loopIndex = state.MaxLength To MaxPoints
                            If current = -99 Then Exit For
                            ' The release stops at the first point without a segment, assuming
                            ' everything older was already released.
                            If points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG <> -99 Then
                                stepMarker = 140
                                segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).HHCMJCIGCDELHKLCNFJDEEFCJACABJPIFFIO.Enable(False)
                                segments(points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
                                points(current).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
                                current = points(current).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO
                            Else
                                stepMarker = 150
                                Exit For
                            End If
                        Next
                        Exit Sub
                    End If
                Else
                    stepMarker = 160
                    ' When BJPM() returns False, the visible segments are released through AMOD.
                    AMODIONKKLFPLGDJFACDDLKFAPHJJFDCDCKJ()
                End If
            Catch ex As Exception
                ' Logs the exception, then the step marker, current point, segment slot and loop
                ' index, so the failing step can be located.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131332), ex)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131400) & stepMarker, False)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131424) & current, False)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131438) & segmentIndex, False)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(131452) & loopIndex, False)
            End Try

        End Sub


        ''' <summary>
        ''' Has an empty body; calling it has no effect.
        ''' </summary>
        Public Sub LMGDFMDBBFJICPCDGKFMHEMPMCJMELJINICA()

        End Sub


    End Class


End Namespace
