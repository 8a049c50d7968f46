' Keeps the program's list of trail objects and saves it as a "trails" XML root, writing only the
' trails that pass two checks. Every trail created here is handed one shared object that the
' constructor builds, and the update routine drives that object before it works on the trails. A
' display length is kept as a base value and a current value. While auto-adjust is on, the current
' value steps with frame rate and never drops below the base; turning auto-adjust off pins the
' base to the current value until it is turned back on.
Imports SlimDX
Imports System.Xml.Serialization
Imports MTV3D65


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<XmlRoot("trails")> _
Public Class TrailList
    <XmlIgnore()> Public DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    ''' <summary>
    ''' Set by the routine that notifies every trail and cleared by the update routine once the
    ''' shared object's check passes; while it is True, the update routine does not repeat that
    ''' notification.
    ''' </summary>
    Private trailsHandled As Boolean
    <XmlIgnore()> Public NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ As Boolean
    Private baseLength As Integer
    Private autoAdjust As Boolean
    Private currentLength As Integer
    Private savedBaseLength As Integer
    ''' <summary>
    ''' Master list that every method here walks; the serialized "trail" property only exposes a
    ''' filtered copy.
    ''' </summary>
    <XmlIgnore()> Public GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI As List(Of JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK)

    <XmlAttribute("version")> _
    Public Property GLPFLPHICLNFCAEJBJANEBFIHJNAKHKGNJBK() As String
        Get
            ' The setter below ignores its value, so a version read from XML is never kept.
            Return GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DPKBJFHKHFMEAGFOEPOIECNGDCOCMFONKLAI()
        End Get
        Set(ByVal value As String)
            
        End Set
    End Property

    <XmlElement("trail")> _
    Public Property ADBJCFIBHPJKBPPJNAHJNPFEEAOLPEKMAEPJ() As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK()
        Get
            ' Uses And rather than AndAlso, so both checks run on every trail; only trails passing
            ' both are written out.
            Dim visibleTrails As New List(Of JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK)
            For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
                If trail.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() _
                  And trail.GLFFFONJAAOICHHIAIEPLJGFGHFBHCHHNIGH() Then
                    visibleTrails.Add(trail)
                End If
            Next
            Return visibleTrails.ToArray()
        End Get
        Set(ByVal value As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK())
            'this is needed for deserialization!
            If value IsNot Nothing Then
                ' The list is replaced by a copy of the array, and a Nothing array leaves the
                ' current list untouched.
                Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI = New List(Of JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK)(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the same two-check filter as the "trail" getter, so it equals the length of the
    ''' array that getter would return.
    ''' </summary>
    Public Function OMCOCIKOMKPGPMABGPIDKKNIKKNLLOECJFDG() As Integer
        Dim visibleCount As Integer = 0
        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            If trail.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() _
              And trail.GLFFFONJAAOICHHIAIEPLJGFGHFBHCHHNIGH() Then
                visibleCount += 1
            End If
        Next
        Return visibleCount
    End Function

    Public Sub EIOLLMGDLMPHICKOLEGBMDAFHNHKIPPKFNAB(ByVal fps As Single)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2252) Then Exit Sub

        ' A Static local in an instance method is kept per instance; it starts at the timer's
        ' value on the first call.
        Static lastAdjustTime As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()

        ' Adjusts only with auto-adjust on, the external flag set, and more than 0.12 elapsed
        ' since the last step. Frame rates from 30 to 60 change nothing and do not restart the
        ' timer. For example, fps 25 with current 100 and base 80 calls the helper with (100, -1,
        ' 80, 2000).
        If Me.autoAdjust And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OLMNJOEDAHOJFGIKOIHPCKMLCDABKOHMMIID AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OGIMDGOGKHEAFABPBAFGEFGMIKJGBIMKPHMD(lastAdjustTime) > 0.12 Then
            If fps < 30 Then
                Me.currentLength = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABKMCMIIMNPFPFNCHOBLJFFJAJOJKMCCKPPC(Me.currentLength, -1, Me.baseLength, 2000)
                lastAdjustTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()
            End If
            If fps > 60 Then
                Me.currentLength = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ABKMCMIIMNPFPFNCHOBLJFFJAJOJKMCCKPPC(Me.currentLength, 1, Me.baseLength, 2000)
                lastAdjustTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()
            End If
            ' Whatever the helper returns, current is raised back to the base when it falls below
            ' it.
            If Me.baseLength > Me.currentLength Then
                Me.currentLength = Me.baseLength
            End If
        End If
    End Sub

    <XmlIgnore()> _
    Public Property LLPIOHIAJOMECLPFBFIGBPBJOGOHBHEOCCNC() As Integer
        Get
            Return Me.currentLength
        End Get
        Set(ByVal value As Integer)
            Me.currentLength = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NLJGOADKHNMMPJJHGLBAEDMHGIKLDLGCJKDD() As Integer
        Get
            Return Me.baseLength
        End Get
        Set(ByVal value As Integer)
            Me.baseLength = value
            ' With auto-adjust on, current keeps its value and the next adjustment lifts it to the
            ' new base if needed.
            If Not Me.MBJDMAPKNDPHGFLPEJKOEDKHJMGFPDHKDKFJ Then
                Me.currentLength = Me.baseLength
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property MBJDMAPKNDPHGFLPEJKOEDKHJMGFPDHKDKFJ() As Boolean
        Get
            Return Me.autoAdjust
        End Get
        Set(ByVal value As Boolean)
            Me.autoAdjust = value
            ' Turning off stores the base and pins it to current; turning on restores the stored
            ' base. With base 50 and current 120, off gives base 120 and saved 50, then on gives
            ' base 50. Before the first turn-off, the saved value is 0.
            If Not value Then
                Me.savedBaseLength = Me.baseLength
                Me.baseLength = Me.currentLength
            Else
                Me.baseLength = Me.savedBaseLength
            End If
        End Set
    End Property

    Public Sub NKAKCIGMJJKJMJGNJMMIOALHEOHCICEPKKID()
        Me.OBHIDJMFEBDIJNGMAPOFGDOMNBAJDFHFMGEM()
        ' Runs the per-trail call first and then flips the flag that governs the Sub at 183.
        Me.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ = Not Me.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ
    End Sub

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        Me.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()
        Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI = New List(Of JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK)()

        ' Leaves the flag True, so the Sub at 183 skips its trails until the flag is flipped.
        Me.PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
    End Sub

    Public Sub PMKLEHIPMKMJIKEPGFNCEKGDIPNELKPHLJLA()
        Me.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ = True
        Me.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(5)
    End Sub

    Public Sub PBKLIINPADMPMEMGKPCKJCBMEICMCAGPHLNJ()
        If Not Me.NPPKGFBBCPDJEEBDJDNLDBBOKCDOEENKMADJ Then
            For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
                trail.ICOEECCNIKHAOGDJLDOLDILLKPPMIEJOJLKO()
            Next
        End If
    End Sub

    Public Sub DFHDCAIIKNJMAAJIMIKBJGGPDJOMBJEFLAJG()
        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            trail.AMODIONKKLFPLGDJFACDDLKFAPHJJFDCDCKJ()
        Next

        ' Prevents the update routine from making the same external call again until the shared
        ' object's check passes.
        Me.trailsHandled = True
    End Sub

    Public Sub OBHIDJMFEBDIJNGMAPOFGDOMNBAJDFHFMGEM()
        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            trail.OKFGNJLCNNHFKFPOBKEJECEJGIBDMCFGIHPN()
        Next
    End Sub

    Public Sub FECOGBNEOCLNBKCILABJEGINHMMJIBFCHPHP()
        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            trail.PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD()
        Next

        ' Indexes run from 1 through the helper's count inclusive, and only indexes that pass the
        ' check are called.
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).EJLDLCDLPHALDIAIPHBBDLHLOICDMCADEJFK()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prunes failing trails before adding the new one, then gives it the shared object and the
    ''' optional color, which defaults to Nothing.
    ''' </summary>
    Public Function COHHACJPFNEDENGDNMHBHFLHDAAAHCBGJMEB(Optional ByRef color As Body = Nothing) As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK
        Dim newTrail As New JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK

        Me.HCJPOFANJGGPEAPIPNPLCBMLBGDLOMCNNLCA()

        Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Add(newTrail)
        newTrail.CCEDAPFBFMDJGHECDLDJKCFCKADFKPAKHFIJ(Me.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI)
        newTrail.KKFMBEFOAMGLJIGMIPGKFHIFOAJGICEBAMEO(color)

        Return newTrail
    End Function

    Public Sub HCJPOFANJGGPEAPIPNPLCBMLBGDLOMCNNLCA()
        'clear out "bad" trails
        Dim removedTrailInLoop As Boolean
        ' Removing from a List during For Each throws InvalidOperationException, so the scan
        ' restarts after each removal; n bad trails cost up to n+1 passes.
        Do : removedTrailInLoop = False
            For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
                If Not trail.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() Then
                    Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Remove(trail)
                    removedTrailInLoop = True
                    Exit For
                End If
            Next
        Loop While removedTrailInLoop = True
    End Sub

    Public Sub NOKOPGICGOLFCFDKGPPLCKKKELPCCFMIPCLK(ByVal trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK)
        ' TypeOf is False for Nothing, so a null argument does nothing. A trail not in the list
        ' still gets the final call.
        If TypeOf trail Is JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK Then
            If Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Contains(trail) Then
                Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Remove(trail)
            End If
            trail.HEBIHPJNMKPOBKNKODMIADNMNJFBEBGADPOC()
        End If
    End Sub

    Public Sub APHKDBJFJHFFEMIKNFNFFCMHAEFAIIACILIP()
        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            trail.HEBIHPJNMKPOBKNKODMIADNMNJFBEBGADPOC()
        Next

        ' Every trail gets the call before the list is emptied.
        Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI.Clear()
    End Sub

    Public Sub OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()

        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            ' Only trails passing the first check are called here, unlike the loop at 290, which
            ' calls every trail.
            If trail.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() Then
                trail.OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
            End If
        Next

    End Sub

    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2256) Then Exit Sub

        Me.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()

        ' And evaluates the shared check even when trailsHandled is already True.
        If Not Me.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() And Not Me.trailsHandled Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.DFHDCAIIKNJMAAJIMIKBJGGPDJOMBJEFLAJG()
        End If

        If Me.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() Then
            Me.trailsHandled = False
        End If

        For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            ' AndAlso skips reading the trail's flag when the first check fails.
            If trail.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() AndAlso trail.OJOBAJBBDPHHMCOCOCFFCLEPFMKAPIKBMAKF Then
                trail.GBGOEBFFCADDPGOPGKJCGOFGJOGEBNFDEECM()
            End If
        Next

        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF.JBDBHFAHKIOHNPELPDJJFMLEOJBMEECAJKJP() Then
            For Each trail As JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK In Me.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
                'dangerous to do this 
                trail.OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
            Next
        End If

    End Sub
End Class
End Namespace
