' Drives a camera mode that centres on a target area, and places and scales a textured floor-grid
' mesh that marks that area. DHBCCAJOKHCMFALJFNCNILKKKGJMLBKLIFKAM enters the mode: it saves the
' camera state, time step and pause flags, then sets isActive and isTracking.
' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL is the per-frame step: it repositions the area mesh while
' active and ends tracking once the tracked body no longer qualifies.
' CACLFPMDHIAGOAHDMKPFPGJPAPFCDNPBOAFB and RestoreCamera leave the mode, putting back what was
' saved and resetting through CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG. The bounds from UpdateBounds,
' areaSize, viewMatrix and areaOffset are shared by the helpers that map positions into the area.
Imports MTV3D65
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.LLFBAIFCPKCICMPKPALNKMGABICMGIDFHHIP
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ''' <summary>
    ''' Handles the main camera
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB

#Region "Vars"
        ''' <summary>
        ''' Public tuning value, set to 0.5 by every ResetDefaults call.
        ''' </summary>
        Public MCBJEPCDABHKPLEMGCANACDPGOOPMEFOMBBF As Single
        ''' <summary>
        ''' Full width of the target area: the clamp uses plus or minus half of it, and the mesh
        ''' scale is derived from half of it.
        ''' </summary>
        Dim areaSize As Double
        Dim lastPosition As DVector3
        ''' <summary>
        ''' Set by GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC to a 90 rotation about Y multiplied by the
        ''' kept yaw of the source matrix; FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN maps clamped
        ''' positions through it.
        ''' </summary>
        Dim viewMatrix As TV_3DMATRIX
        ''' <summary>
        ''' Rotation applied to the area mesh by NOFDFJMEJEJBGCEGKHBAGABMOJNNGGNJMPDF; built in
        ''' GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC.
        ''' </summary>
        Dim areaRotation As TV_3DMATRIX

        ''' True if the camera should be moved to the target area
        Dim moveToTarget As Boolean

        ''' <summary>
        ''' Per-axis bounds of the bodies that pass the HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM check,
        ''' filled by UpdateBounds. If no body passes, min stays at Double.MaxValue and max at
        ''' Double.MinValue.
        ''' </summary>
        Dim minBounds As DVector3
        Dim maxBounds As DVector3
        ''' <summary>
        ''' Added to every position returned by FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN after the view
        ''' transform.
        ''' </summary>
        Dim areaOffset As DVector3

        ''' <summary>
        ''' Both target vectors are set from DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD on each
        ''' reset.
        ''' </summary>
        Dim targetPosition As DVector3
        Dim lastTarget As DVector3

        ''' <summary>
        ''' State for GetChildOffset. offsetTotal keeps growing across calls, so a walk over
        ''' children starts from whatever value the previous walk left behind.
        ''' </summary>
        Dim childCount As Integer
        Dim spacing As Double
        Dim offsetTotal As Double
        Dim springOffset As Double

        ''' <summary>
        ''' Floor-grid mesh made by BNMPHPHFGCBICACOEOAOFAFBHBOABGPAIMCL. Nothing in this file
        ''' creates it in the constructor, so the calls that use it without a null check need that
        ''' method to have run first.
        ''' </summary>
        Dim targetArea As TVMesh

        ''' If true, then the camera has to check to see if the view is clear
        ''' of any un transparent objects. If not, make everything transparent that is
        ''' between the camera and the player
        Dim checkView As Boolean

        ''' If false, then it is ok for the camera to put itself on the moon. If
        ''' true, then it is NOT ok for the camera to do this.
        Dim avoidMoon As Boolean
        'Camera move direction
        Public JFCFIKKIJODOCAOCKHBNMPCKNKEAFEJNPIGK As Boolean
        ''' <summary>
        ''' When True, NGLIAAIJGOBFEIJMABPALNLFKJDEKDHPMDCK runs its calls. ResetDefaults sets all
        ''' three of these public flags to True.
        ''' </summary>
        Public POHPCNDHADCBNJJLEPOAICFHEEOGEOPIOEGM As Boolean
        Public AGOFKAFLBKPAKIOKFFHEFOILAGHHFCPDEHBP As Boolean

        ''' Used to smooth the angle. This is the spring that is pulling the camera to 
        ''' some angle
        Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

        ''' <summary>
        ''' Second spring. CheckSpring reads it, and GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC resets it
        ''' before each matrix rebuild.
        ''' </summary>
        Public JECMDILLLFHBPIFKMCMKLCLECPAIGAFNGBCI As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

        ''' <summary>
        ''' Camera state captured on entering the mode, and given back in
        ''' CACLFPMDHIAGOAHDMKPFPGJPAPFCDNPBOAFB unless skipRestore is set.
        ''' </summary>
        Dim savedCameraState As Integer

        ''' <summary>
        ''' Time step and pause flags captured on entry, before the pause flag is forced to False.
        ''' RestoreCamera writes the time step and pause flag back.
        ''' </summary>
        Dim savedTimeStep As Double
        Dim savedPaused As Boolean
        Dim savedFlag As Boolean
        ''' <summary>
        ''' isActive means the mode is entered, isTracking means
        ''' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL should watch the tracked body, and isRestoring
        ''' means a leave is under way.
        ''' </summary>
        Dim isActive As Boolean
        Dim isTracking As Boolean
        Dim isRestoring As Boolean

#End Region

        ''' The camera state
        Public Enum GDIPEAKKMGNIHDCAIKKDODBOIIFHDDGINKPA As Integer
            ''' Normal rotation behavior
            GNAGKOBJOBMKOHPMMGFOFOIDLBINBIIJDKEP
            ''' Free
            NMGGIMABBMKNBJIPJOOJCELHBBFECGDCIEIH = 1
            ''' Directly on the target
            JICOCAKJCDFLHJDNAECPNOBCEEPNPKCFMBDF = 2
            ''' A battle zoom to focus on an enemy
            ODKEFFLFHIJJDMGJHGGJLMLIECLNFOMCKHLL = 3
            ''' A final battle zoom
            JMFOGBLJDLNGONLJODJLCMKBDIGHDJMEMCNF = 4
            ''' Comparisons
            KMCEPMMJEFFPCBEINOPHGJHHHFIINNJMJJNC = 5
            ''' Insanely far away
            AOPEEPJLNIGGILFGNMMBMKOAOFFADLEPCKGK = 6
            ''' <summary>
            ''' The first member takes the value 0 implicitly, so the enum covers the values 0 to 9.
            ''' </summary>
            LJBEMDFGHMGDOKCNNAOLLHCDDHJBMNBGEAGF = 7
            EJDNICEMPDKOHFEKOCCMOILBILDFGCGMMLKK = 8
            EPFNKGKKGKHKCGOGKHCAENBOCNPLCBFCOOOI = 9
        End Enum

        ''' Current state of the system. Used to change icons
        Public CKBEIEHJAIPNMKFIDOPDFJEPOMGAPCLEKHFC As GDIPEAKKMGNIHDCAIKKDODBOIIFHDDGINKPA

        ''' <summary>
        ''' Exposes isActive; the two properties below expose isTracking and isRestoring read-only.
        ''' </summary>
        Public Function DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() As Boolean
                Return isActive
        End Function

        Public ReadOnly Property JBDBHFAHKIOHNPELPDJJFMLEOJBMEECAJKJP() As Boolean
            Get
                Return isTracking
            End Get
        End Property

        Public ReadOnly Property MDMKACLCIFNENBOEGMHAHJCJHLGMJIFEGFFJ() As Boolean
            Get
                Return isRestoring
            End Get
        End Property

#Region "Init"

        ''' <summary>
        ''' Both springs must exist before ResetDefaults, because ResetDefaults calls a method on
        ''' the first one; reversing the order would throw a NullReferenceException.
        ''' </summary>
        Sub New()
            'Needs to be a global as it must be cleared each time
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            JECMDILLLFHBPIFKMCMKLCLECPAIGAFNGBCI = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            ResetDefaults()
        End Sub

        ''' <summary>
        ''' Shared by the constructor and by CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG, so both start
        ''' from the same tuning value, spring state and flags.
        ''' </summary>
        Private Sub ResetDefaults()
            MCBJEPCDABHKPLEMGCANACDPGOOPMEFOMBBF = 0.5F
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            JFCFIKKIJODOCAOCKHBNMPCKNKEAFEJNPIGK = True
            AGOFKAFLBKPAKIOKFFHEFOILAGHHFCPDEHBP = True
            POHPCNDHADCBNJJLEPOAICFHEEOGEOPIOEGM = True
        End Sub

        ''' <summary>
        ''' Full reset of the mode: it clears all three mode flags, re-allows nothing on the moon
        ''' (avoidMoon True), hides the area mesh if one exists and resets the global helpers.
        ''' </summary>
        Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            ResetDefaults()

            ' Resetting both vectors keeps a stale target from carrying into the next activation.
            targetPosition = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
            lastTarget = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()

            isActive = False
            isTracking = False
            isRestoring = False

            ' Each reset brings avoidMoon back to True, whatever a caller set through
            ' KPDKJOHAILDIGPHMHEHEIGOAPPMBGBEOGNMH.
            avoidMoon = True

            ' The null check lets a reset run before the area mesh has been created.
            If Not targetArea Is Nothing Then targetArea.Enable(False)

            'Set the global defaults
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.HGLLOLEDGPMNOHDFFIFOPEOLDOHGDOKBBNMH.CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.AJLNPAIBEJHKONLNGOMGMICAGMIHBJLFJDKA.ENHNGBCDIIADPOIFICMCBIIBLBPHACPNLJDG()
            'zoom to the starting body
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.JIEBGMGBBBHCPGCAOKNIEEEPOCHNOAHLKFCN.MCELMKBHPGJHAGFCODJGDDPIGBLLBPJLBDBO()
        End Sub

        ''' <summary>
        ''' Only raises a one-shot request; HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL consumes it on its
        ''' next call.
        ''' </summary>
        Sub LCJCEHKIADDFBMPPLBMPDIIHPPJLCPABNPDD()
            moveToTarget = True
        End Sub

#End Region

#Region "Update"
        ''' <summary>
        ''' Runs only while the public flag POHPCNDHADCBNJJLEPOAICFHEEOGEOPIOEGM is True. When that
        ''' flag is False, entering the mode leaves obscuring objects as they are.
        ''' </summary>
        Sub NGLIAAIJGOBFEIJMABPALNLFKJDEKDHPMDCK()
            If POHPCNDHADCBNJJLEPOAICFHEEOGEOPIOEGM = True Then

                ' Paired with PPIANLAHGGODEFADPPNKDAOIMIIMJBMCENCE, which makes the opposite calls
                ' on the same objects when the mode is left.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.JIEBGMGBBBHCPGCAOKNIEEEPOCHNOAHLKFCN.IMCIAMDPGNCBAKHJLGIAFNDEKMFOMIGMIJKC()
                'Set the camera target with us
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.INJHJGJCOFFLIBFDECOKACCOAJLKIJOECJEC.MCELMKBHPGJHAGFCODJGDDPIGBLLBPJLBDBO()

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.AJLNPAIBEJHKONLNGOMGMICAGMIHBJLFJDKA.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            End If
        End Sub

        ''' <summary>
        ''' Undoes NGLIAAIJGOBFEIJMABPALNLFKJDEKDHPMDCK. The second call runs only when the
        ''' GCOEEMKLOPDKAEMJINGLEODDJADHIKBBHBII check passes, but the first and last calls always
        ''' run.
        ''' </summary>
        Sub PPIANLAHGGODEFADPPNKDAOIMIIMJBMCENCE()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.JIEBGMGBBBHCPGCAOKNIEEEPOCHNOAHLKFCN.MCELMKBHPGJHAGFCODJGDDPIGBLLBPJLBDBO()

            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.GCOEEMKLOPDKAEMJINGLEODDJADHIKBBHBII() Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.INJHJGJCOFFLIBFDECOKACCOAJLKIJOECJEC.IMCIAMDPGNCBAKHJLGIAFNDEKMFOMIGMIJKC()
            End If

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.AJLNPAIBEJHKONLNGOMGMICAGMIHBJLFJDKA.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
        End Sub

        ''' <summary>
        ''' Enters the mode. The guarded block runs when the mode is inactive, and also when a leave
        ''' is still restoring, so a restoring camera can be taken over again.
        ''' </summary>
        Sub DHBCCAJOKHCMFALJFNCNILKKKGJMLBKLIKAM()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(572) = True Then
            Else
                If isActive = False Or isRestoring Then

                    'Make all obsucring objects transparent
                    NGLIAAIJGOBFEIJMABPALNLFKJDEKDHPMDCK()

                    ' Captured before any state change, so the leave can give back exactly this
                    ' state.
                    savedCameraState = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG()

                    ' Resets the first spring before the camera is moved.
                    DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()

                    'Move the camera to that location. It shouldn't jump into the object as
                    'we will be rotating about that point anyway...
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP( _
                        FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(41242))

                    ' From here on, HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL positions the area mesh
                    ' each frame and watches the tracked body.
                    isActive = True
                    isTracking = True
                    ' When re-entering during a restore, this block is skipped, so the values
                    ' saved by the first entry are kept and not overwritten by the in-between
                    ' state.
                    If isRestoring = False Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.DEDKGHLNKMOMOHALADAGCLMKNJFFOLLJFFDF(15)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.NMIEEPEBFNJKLOMLGIFEAHMIGBECPIEOLHMF(2)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.FBHJMJGLEFLOLCNGHPMPCFFFKLMHCJGNKAFN(2)
                        savedTimeStep = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG
                        savedPaused = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OLMNJOEDAHOJFGIKOIHPCKMLCDABKOHMMIID
                        savedFlag = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OFPIBDINDAFNKMNKEHCAAFHHEKCCFEDOBJMG

                        'Since we skip auto-targeting, we need to manually set the target for all trails
                        For aTrail As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                            ' The loop walks every body index from 1 to the count, not only those
                            ' that IsTrail accepts.
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(aTrail).MGMGKOKOPNCGFLBJLHPBEMHNPCGKKLFGEMCO()
                        Next
                    End If

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()

                    ' The mode always runs unpaused. The previous value is already held in
                    ' savedPaused.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OLMNJOEDAHOJFGIKOIHPCKMLCDABKOHMMIID = False
                    isRestoring = False
                    ' Clears isRestoring first, so a new entry cancels a pending restore in
                    ' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL.
                    KJNPCEEOCPEPBNECMMNGGCIPHKGBEAJDGDFF(False)

                    ' The same pair of calls with 5 and 0 also closes
                    ' CACLFPMDHIAGOAHDMKPFPGJPAPFCDNPBOAFB; the matching 2 and 2 come before the
                    ' main work in both methods.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.NMIEEPEBFNJKLOMLGIFEAHMIGBECPIEOLHMF(5)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.FBHJMJGLEFLOLCNGHPMPCFFFKLMHCJGNKAFN(0)
                End If
            End If
        End Sub

        'Run the camera
        Sub CACLFPMDHIAGOAHDMKPFPGJPAPFCDNPBOAFB(Optional ByVal skipRestore As Boolean = False)
            ' Leaves the mode. It does not clear isActive itself: that happens when RestoreCamera
            ' calls the full reset, either from HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL once tracking
            ' ends or directly from FOKDCOOBOHMGMCKPLMHPCDLKAECFOOIPFOFH.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(576) = True Then
                If isActive = True Then
                    'Make things not transparent
                    PPIANLAHGGODEFADPPNKDAOIMIIMJBMCENCE()

                    ' Undoes the spring reset made on entry.
                    DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()

                    ' No null check here, so the area mesh must have been created before the mode
                    ' is left.
                    targetArea.Enable(False)

                    ' A Static local keeps its count for the life of the program and is shared by
                    ' all instances of this class.
                    Static callCount As Integer = 0

                    callCount += 1

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.NMIEEPEBFNJKLOMLGIFEAHMIGBECPIEOLHMF(2)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.FBHJMJGLEFLOLCNGHPMPCFFFKLMHCJGNKAFN(2)

                    ' With skipRestore True, the saved camera state is not applied and the trail
                    ' loop below is skipped. FOKDCOOBOHMGMCKPLMHPCDLKAECFOOIPFOFH passes True
                    ' because it restores by other means.
                    If skipRestore = False Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(savedCameraState)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.BNLEBHBPDIGCIHJJBDBJJMEMFDGFNDEFNGBD(15)
                    End If

                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.NMIEEPEBFNJKLOMLGIFEAHMIGBECPIEOLHMF(5)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.FBHJMJGLEFLOLCNGHPMPCFFFKLMHCJGNKAFN(0)

                    ' Setting both flags makes HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL call
                    ' RestoreCamera once the tracked body stops qualifying.
                    isRestoring = True
                    isTracking = True

                    ' Uses the pause flag saved on entry, since the live flag was forced to False
                    ' then.
                    If savedPaused = True Then
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
                    End If

                    If skipRestore = False Then

                        ' Only bodies that pass IsTrail are updated, so debris is left alone.
                        For x As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()

                            'Update the other trails
                            If IsTrail(x) = True Then
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(x).DNCACPHOKPDFBGGPACOFCPJBODKBFOEFBIHG()
                            End If
                        Next
                    End If

                End If
            End If
        End Sub

        ''' <summary>
        ''' Shows a message box with the text fetched through KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL.
        ''' </summary>
        Sub EIMDCDOHKFJLJOKMMHDCOJBPHIBHMMJDFNEB()
            MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(41266))
        End Sub

        ''' <summary>
        ''' Final stage of a leave. Trails are handled first, then the full reset runs, and the
        ''' saved globals are written back last.
        ''' </summary>
        Private Sub RestoreCamera()
            For index As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                If IsTrail(index) = True Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).NBMKAHIJNFJLOPBNCCGCHHMIMKBDFBIOLBKL()
                End If
            Next

            'Reset the cmaera
            CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()

            ' Written after the reset, so these saved values end up as the final ones whatever the
            ' reset set.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = savedTimeStep
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OLMNJOEDAHOJFGIKOIHPCKMLCDABKOHMMIID = savedPaused

            ' Checks the restored pause flag, so the pause call is made only when the simulation
            ' was paused before entry.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OLMNJOEDAHOJFGIKOIHPCKMLCDABKOHMMIID Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
            End If

        End Sub

        ''' <summary>
        ''' Per-frame step, in this order: the pending move request, the global update, positioning
        ''' the area mesh while active, the tracking check, then click handling.
        ''' </summary>
        Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            If moveToTarget = True Then
                ' KJNPCEEOCPEPBNECMMNGGCIPHKGBEAJDGDFF(False) runs only when the spring check
                ' returns True, but the request is cleared either way.
                If DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK() = True Then
                    KJNPCEEOCPEPBNECMMNGGCIPHKGBEAJDGDFF(False)
                End If
                moveToTarget = False
            End If

            ' Runs every frame, whether or not the mode is active.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MHNEAKBHCEGIIKDLNDNKCNLLLNEAHGPCBFFA()

            ' The area mesh follows the camera each frame only while the mode is entered.
            If isActive = True Then
                CBDBPGKCMJBAEBICKJEHKDJIJGOMNAFHBNCN()
            End If


            ' Tracking ends only when the index passes HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM and
            ' that body's JAKJCBFKJPMPDIAAIFNGJPMHHEFAGGINENDG returns False. An index that fails
            ' the first check leaves tracking on.
            If isTracking = True Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI) = True Then
                    'Don't mess with the debris field :P
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI).JAKJCBFKJPMPDIAAIFNGJPMHHEFAGGINENDG() = False Then
                        ' Tracking is cleared before RestoreCamera, so the restore happens only
                        ' once even though this method runs every frame.
                        isTracking = False
                        If isRestoring = True Then
                            RestoreCamera()
                        End If
                    End If
                End If
            End If

            'Clicking
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNLJEGMFNJPGDMMOGLECIABCKFGOOFCLOLNN.ONJDPDLLCHDOOPMOCFKGOHCJPBHJIGFKGKLP()

        End Sub

        Sub FOKDCOOBOHMGMCKPLMHPCDLKAECFOOIPFOFH()

            ' Runs the same per-body call as entry does, over every index, before moving the
            ' camera.
            For index As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).MGMGKOKOPNCGFLBJLHPBEMHNPCGKKLFGEMCO()
            Next
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(41318))
            ' These flags stay set only until the RestoreCamera call below, whose reset clears all
            ' three mode flags.
            isRestoring = True
            isTracking = True


            KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.DIFDMIABNNDJPMKEIBPIFCAMFELKBOPILNFE()
            KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.EHCCGOOKFNCJIDIHPLFEHEJFCMCMKALHLIEO()
            KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.PHPPFIPNEENGCIGPDAMEENNHACDNIIHGBGLH()

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.CDNDFFAGLFAGPIEGBIKMCBOPBKHGIHBMDKGK()

            ' Passing True leaves out the saved-state restore and the trail update, because
            ' RestoreCamera runs right after it.
            CACLFPMDHIAGOAHDMKPFPGJPAPFCDNPBOAFB(True)
            ' Trails are handled, the full reset runs, and the saved time step and pause flag are
            ' written back.
            RestoreCamera()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DEGDEMIDFJNJOLLOFJKDANDDBNNDBBDLKOED()

            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.FECOGBNEOCLNBKCILABJEGINHMMJIBFCHPHP()

        End Sub

        Sub HLKMHDKINOOMIPLMJGJBKFGHMIDANEFLBFCF()

        End Sub

        ''' <summary>
        ''' The check passes when OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL returns a value below 1, for
        ''' example 0.9.
        ''' </summary>
        Private Sub CheckSpring()
            ' When it passes, the second spring is reset and the method with the empty body is
            ' called.
            If JECMDILLLFHBPIFKMCMKLCLECPAIGAFNGBCI.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() < 1 Then
                JECMDILLLFHBPIFKMCMKLCLECPAIGAFNGBCI.ENHNGBCDIIADPOIFICMCBIIBLBPHACPNLJDG()

                HLKMHDKINOOMIPLMJGJBKFGHMIDANEFLBFCF()

            End If
        End Sub

#End Region

#Region "Helpers"
        ''' <summary>
        ''' Builds viewMatrix and areaRotation from a yaw-only copy of a rotation. An omitted matrix
        ''' defaults to all zeros, so its m11 is 0 and the target's rotation is used instead.
        ''' </summary>
        Public Sub GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC(Optional ByVal matrix As TV_3DMATRIX = Nothing)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(580) = True Then
                Dim sourceMatrix As TV_3DMATRIX
                ' Any passed matrix whose m11 is exactly 0 also falls back to the target's
                ' rotation, not just an omitted one.
                If matrix.m11 = 0 Then
                    'USE THE ID OF THE TARGET
                    sourceMatrix = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetRotationMatrix()
                Else
                    'This matrix
                    sourceMatrix = matrix
                End If

                'Use only the scale...
                JECMDILLLFHBPIFKMCMKLCLECPAIGAFNGBCI.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
                JECMDILLLFHBPIFKMCMKLCLECPAIGAFNGBCI.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()

                ' Starting from identity and copying only m11, m13, m31 and m33 keeps the rotation
                ' about Y and drops any pitch or roll.
                Dim ROTATEDMATRIX As New TV_3DMATRIX

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixIdentity(ROTATEDMATRIX)

                ' For example, a yaw of 90 with a 30 pitch gives back a pure 90 yaw here.
                ROTATEDMATRIX.m11 = sourceMatrix.m11
                ROTATEDMATRIX.m33 = sourceMatrix.m33
                ROTATEDMATRIX.m13 = sourceMatrix.m13
                ROTATEDMATRIX.m31 = sourceMatrix.m31

                ' viewMatrix is rebuilt on every call, so nothing from an earlier call remains in
                ' it.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationY(viewMatrix, 90)

                ' The same matrix is used as both input and output, so it ends up as the Y
                ' rotation combined with the kept yaw.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(viewMatrix, ROTATEDMATRIX, viewMatrix)

                Dim targetDir As New DVector3(0, 0, 1)

                'Ensure this vector shows the right way to go
                'Vector that shows the current space dir
                Dim thisSpaceVec As DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(targetDir, viewMatrix)

                ' Transforming the origin and subtracting it from the transformed forward vector
                ' removes any translation, leaving only the direction.
                Dim nullVec As New DVector3(0, 0, 0)

                ' The result is the +Z axis as it points after viewMatrix.
                Dim FTargetDirVec As DVector3 = thisSpaceVec - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(nullVec, viewMatrix)
                'Rotate so the forward dir is this one
                Dim rot As TVMathLibrary = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG
                Dim axisRotation As TV_3DMATRIX

                Dim direction As DVector3 = FTargetDirVec.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
                ' Builds a rotation of 90 about an axis derived from that direction by the two
                ' DVector3 calls.
                rot.TVMatrixRotationAxis(axisRotation, direction.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA(), 90)

                ' areaRotation is the yaw-only matrix combined with the axis rotation;
                ' NOFDFJMEJEJBGCEGKHBAGABMOJNNGGNJMPDF applies it to the mesh.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(areaRotation, ROTATEDMATRIX, axisRotation)

            End If
        End Sub

        ' Creates the target area for the camera
        Sub BNMPHPHFGCBICACOEOAOFAFBHBOABGPAIMCL(ByVal name As String)
            ' The name argument is not used by the body.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(584) = True Then
            Else

                ' Destroying the previous mesh first means repeated calls never leave more than
                ' one area mesh behind.
                If Not targetArea Is Nothing Then targetArea.Destroy()

                Dim imageInfo As New LLFBAIFCPKCICMPKPALNKMGABICMGIDFHHIP()


                targetArea = New TVMesh

                ' The mesh actually kept is the one returned by the mesh builder, which replaces
                ' the instance created on the line above.
                targetArea = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder()


                Dim width As Single = 512
                Dim height As Single = 512
                Dim Scalex As Single
                Dim Scalez As Single

                ' With a width of 512: 512 / 256 * 0.5 = 1, so the grid spans -1 to 1 on X and Z,
                ' and the last two arguments tile the texture 2 by 2.
                Scalex = width / 256 * 0.5
                Scalez = height / 256 * 0.5

                ' A unit-sized grid lets CBDBPGKCMJBAEBICKJEHKDJIJGOMNAFHBNCN size the area
                ' through SetScale alone.
                targetArea.AddFloorGrid(0, -Scalex, -Scalez, Scalex, Scalez, 1, 1, 0, width / 256, height / 256)
                targetArea.SetLightingMode(CONST_TV_LIGHTINGMODE.TV_LIGHTING_NONE)
                targetArea.SetBlendingMode(CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
                targetArea.SetAlphaTest(False, 128, False)
                ' The lighting mode is set twice, and the later call leaves it managed.
                targetArea.SetLightingMode(CONST_TV_LIGHTINGMODE.TV_LIGHTING_MANAGED)
                targetArea.SetCollisionEnable(False)

                targetArea.SetTag(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(41350))


                ' CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG and the leave path hide the mesh again by
                ' calling Enable(False).
                targetArea.Enable(True)
                targetArea.SetCullMode(CONST_TV_CULLING.TV_BACK_CULL)

                targetArea.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex( _
                    FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(41364)))
            End If
        End Sub

        ''' Ensures the target area points in the direction the player is facing
        Sub NOFDFJMEJEJBGCEGKHBAGABMOJNNGGNJMPDF()
            ' Applies the rotation last built by GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC, so it must
            ' be called after that method.
            targetArea.SetRotationMatrix(areaRotation)
        End Sub

        ''' <summary>
        ''' Places and scales the area mesh from the shared bounds and areaSize. It is called each
        ''' frame while active.
        ''' </summary>
        Sub CBDBPGKCMJBAEBICKJEHKDJIJGOMNAFHBNCN()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(588) = True Then

                Dim position As TV_3DVECTOR
                Dim offset As New DVector3(0.5, -0.15, 0)

                ' In the KMCEPMMJEFFPCBEINOPHGJHHHFIINNJMJJNC state, the offset comes from the
                ' bounds. For example, min X -2 and max X 4 give 3, and min Y 1 gives 0.45.
                If CKBEIEHJAIPNMKFIDOPDFJEPOMGAPCLEKHFC = PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB.GDIPEAKKMGNIHDCAIKKDODBOIIFHDDGINKPA.KMCEPMMJEFFPCBEINOPHGJHHHFIINNJMJJNC Then
                    offset = New DVector3((maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM) / 2, minBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - 0.55, 0)
                End If


                ' The offset first goes through FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN, so it is
                ' clamped, view-transformed and shifted by areaOffset before conversion to a
                ' TV_3DVECTOR.
                position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CIDEDAAOLPPFINECJNJBOGCIBKNCCHOLCNIB(FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN(offset))

                targetArea.SetPosition(position.x, position.y, position.z)

                Dim Scale As Single

                ' Half of areaSize is converted, then used on X and Z only, matching the grid that
                ' spans -1 to 1; Y stays 1 because the grid is flat.
                Scale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(areaSize / 2)

                targetArea.SetScale(Scale, 1, Scale)
            End If
        End Sub


        ''' <summary>
        ''' Lays children out along X. Each call returns the running total plus the body's
        ''' JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, then moves the total past the body.
        ''' </summary>
        Private Function GetChildOffset(ByVal bodyIndex As Integer, ByVal stepIndex As Integer) _
        As DVector3
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(592) = True Then
            Else

                ' The first child gets no extra gap.
                If stepIndex = 1 Then
                    springOffset = 0
                Else
                    ' For example, spacing 10 and childCount 4 give 10 * 0.05 * 0.25 = 0.125 added
                    ' per later child. 1 / childCount is a floating-point division.
                    springOffset = spacing * 0.05 * (1 / childCount)
                End If

                ' The gap is added before the return value is built, so it separates this child
                ' from the one before it.
                offsetTotal += springOffset

                GetChildOffset = New DVector3(offsetTotal + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, 0, 0)
            End If


            ' For the last child, the gap is cleared before the advance below, so no trailing gap
            ' is added after it.
            If stepIndex = childCount Then
                springOffset = 0
            End If

            ' Advances by twice that field plus the gap. For example, with a value of 1 and a gap
            ' of 0.125, the total grows by 2.125.
            offsetTotal += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 2 + springOffset

        End Function

        ''' If false, then it is ok for the camera to put itself on the moon. If
        ''' true, then it is NOT ok for the camera to do this.
        Public Property KPDKJOHAILDIGPHMHEHEIGOAPPMBGBEOGNMH() As Boolean
            Get
                Return avoidMoon
            End Get
            Set(ByVal Value As Boolean)
                avoidMoon = Value
            End Set
        End Property

        ''' Returns the number of trails that exist
        Private Function CountTrails() As Integer
            ' The result matches the number of indices for which IsTrail returns True.
            Dim count As Integer = 0
            For index As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                If IsTrail(index) = True Then
                    count += 1
                End If
            Next
            CountTrails = count
        End Function

        Private Function IsTrail(ByVal index As Integer) As Boolean
            ' Debris bodies are left out even when they pass HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(index) = True AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).Type <> Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.Debris Then
                IsTrail = True
                Exit Function
            End If
            IsTrail = False
        End Function

        ''' <summary>
        ''' Recomputes the min and max corners over the qualifying bodies, one axis at a time.
        ''' </summary>
        Private Sub UpdateBounds()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(600) = True Then
                ' Starting from the extremes makes the first qualifying body set every component.
                maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = Double.MinValue
                maxBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = Double.MinValue
                maxBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = Double.MinValue

                minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = Double.MaxValue
                minBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = Double.MaxValue
                minBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = Double.MaxValue

                ' Unlike IsTrail, this loop does not skip debris.
                For index As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(index) = True Then

                        ' Each axis is compared on its own, so the resulting corners need not
                        ' belong to any single body.
                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM > maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
                            maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
                        End If

                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP > maxBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP Then
                            maxBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
                        End If

                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK > maxBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK Then
                            maxBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
                        End If

                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM < minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
                            minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
                        End If

                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP < minBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP Then
                            minBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
                        End If

                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK < minBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK Then
                            minBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).HKOANNKJKJBHFHGJOINJCMLPNMPPENNBAPFA().NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
                        End If

                    End If
                Next
            End If
        End Sub

        ''' Puts the vector inside the area the camera's allowed to be in
        Public Function FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN(ByVal position As DVector3) As DVector3
            ' If the check below passes, clamped stays all zeros, so the result is the origin
            ' mapped through viewMatrix and shifted by areaOffset.
            Dim clamped As DVector3

            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(604) = True Then

            Else
                ' Each axis is passed to AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with the body bounds
                ' for that axis and a range of minus to plus half of areaSize. For example, an
                ' areaSize of 4 gives -2 to 2.
                clamped.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(position.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, -areaSize * 0.5, areaSize * 0.5)
                clamped.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(position.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, minBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, maxBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, -areaSize * 0.5, areaSize * 0.5)
                clamped.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(position.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, minBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, maxBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, -areaSize * 0.5, areaSize * 0.5)
            End If


            ' Maps the per-axis result into view space with the matrix built by
            ' GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC.
            FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HIGANEBNAELFBLDHONBIJGGGECHIPLMAAJLG(clamped, viewMatrix)
            ' The offset is added after the transform, so it is not rotated by viewMatrix.
            FDPFOAGOPIEPAGPAJEGFGKNGCNGAHEMLCJMN += areaOffset

        End Function

#End Region
    End Class

End Namespace
