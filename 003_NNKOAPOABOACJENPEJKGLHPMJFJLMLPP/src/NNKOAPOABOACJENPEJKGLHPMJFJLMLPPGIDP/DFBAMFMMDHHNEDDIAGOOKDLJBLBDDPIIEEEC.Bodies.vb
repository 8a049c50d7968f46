Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

    ' The bodies of the simulation, 1-based: slot 0 is never used.
    Public HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO As Body() = New Body(0) {}

    ' Value limited to low..high; a value that is not a number becomes orig first.
    Public Function NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(ByVal value As Double, ByVal low As Double, ByVal high As Double, ByVal orig As Double) As Double
        If Double.IsNaN(value) Then value = orig
        Return NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(value, low, high)
    End Function

    ' Mass text such as "5.97e24 kg" or "2 x10^3 Moons" in Earth masses (the bodies' mass unit);
    ' a bare number is already in Earth masses. Like the other unit readers: unknown units are logged.
    Public Function PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(ByVal text As String) As Double
        Dim numberText As String = "", unitText As String = "", factor As Double
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(unitText, factor, unitText)
        Dim value As Double = GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(numberText, 0) * factor
        Dim result As Double
        Select Case unitText.ToLower()
            Case "", "earth", "earths", "me"
                result = value
            Case "kg", "kilogram", "kilograms"
                result = UnitConverter.KilogramsToEarthMasses(value)
            Case "g", "gram", "grams"
                result = UnitConverter.GramsToEarthMasses(value)
            Case "t", "ton", "tons", "tonne", "tonnes"
                result = UnitConverter.KilogramsToEarthMasses(value * 1000)
            Case "moon", "moons", "mm"
                result = UnitConverter.MoonMassesToEarthMasses(value)
            Case "jupiter", "jupiters", "mj"
                result = UnitConverter.JupiterMassesToEarthMasses(value)
            Case "sun", "suns", "solar", "ms"
                result = value / UnitConverter.EarthMassesToSolarMasses(1)
            Case Else
                EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Invalid Unit String: " & unitText)
                result = value
        End Select
        If Double.IsNaN(result) Then result = 0
        Return result
    End Function

    ' Density text in g/cm3 (the bodies' density unit); kg/m3 is converted.
    Public Function DALHFCBDDCAJCALNACLKIMHGDEHFBLEEMCGK(ByVal text As String) As Double
        Dim numberText As String = "", unitText As String = "", factor As Double
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        HBJPHICIDLKGBNJHCFFFIADKPPOAPBOIGCFL(unitText, factor, unitText)
        Dim value As Double = GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(numberText, 0) * factor
        Select Case unitText.ToLower().Replace("^", "").Replace(" ", "")
            Case "", "g/cm3", "g/cc"
            Case "kg/m3"
                value /= 1000
            Case Else
                EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP("Invalid Unit String: " & unitText)
        End Select
        If Double.IsNaN(value) Then value = 0
        Return value
    End Function
End Module

' The world: clock, body list, trails, dust groups and the simulation switches.
Public Class EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
    Public POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC As New BodyList
    Public INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE As New TrailList
    Public PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND As New DustGroups
    Public PDOHOOABCIPNNNGNIBEDMEHIEMLLLHPEBDKI As Boolean ' collisions off: bodies pass through
    Public CEPNHLPKFCBBEOLEAEBKKACHDPKHOCKDBGEM As Boolean ' whole-system RK4 step
    Public ADIOCHNLGFHALONOFHAHPNBONDCEEGOGCONA As Boolean
    Public GPOCCOBJGOLJBKNCDHNHAMHLDBEBMJJBAJOA As Boolean
    Public OPLFAJAPJNOCAANGPFCPOKBLHMBEJOOHIOCD As Boolean
    Public BLBAJEJCOGAFCHAHCHNDJEONGBPEEECPFIEO As Boolean ' speeds relative to the selected body
    Public MKGIIMOCAEHHLNBCIDHPGPNNKIPKMIMGDMFJ As Single = 1.0F
    Public FNOBBDLPIGPJGEJOBADPCBCMCEIOEJJKAJCB As Integer

    ' The simulated clock (KKGHHO…), started at the start date; the frame clock stays the program's global one.
    Public ReadOnly Property POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG As SimulationClock
        Get
            If simClock Is Nothing Then simClock = New SimulationClock : simClock.PLOCEDLHGFMLCDOLLHOMECCEMGGNHADJODDP()
            Return simClock
        End Get
    End Property
    Private simClock As SimulationClock

    ' True while the simulation stands still this frame: paused with no single step asked for.
    Public Function NFGIAEICIHGJHCMPIPHPLDKJDGGADEKLIIJL() As Boolean
        Dim g As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH
        If g IsNot Nothing AndAlso g.JHEBBEPIPEKABFJCKBHHIBBDGNLHLFOPCACN Then stepAsked = True
        Return g IsNot Nothing AndAlso g.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG AndAlso Not g.JHEBBEPIPEKABFJCKBHHIBBDGNLHLFOPCACN
    End Function

    Public Function IDDCCDPNMGCCOJBPDAMMKOAOMFKHCAAOKGCK() As Boolean
        Return BLBAJEJCOGAFCHAHCHNDJEONGBPEEECPFIEO
    End Function

    ' Per-frame world work after the physics: trails are recorded and the clock moves on, also by a single step
    ' taken while paused (the frame loop has cleared its request by now, so it is remembered from the checks above).
    Public Sub EJBEBJAJJDPKCMBKJJBADCLCFOFBGNONHHJO()
        INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Update(NFGIAEICIHGJHCMPIPHPLDKJDGGADEKLIIJL() AndAlso Not stepAsked)
        stepAsked = False
    End Sub
    Private stepAsked As Boolean

    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
    End Sub

    ' Index of the heaviest body in the simulation, 0 when there is none.
    Public Function JNEEPABJJHDDPDKJNLEPEHBCDDJHKJNNHJIM() As Integer
        Dim best As Integer = 0
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            Dim b As Body = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            If b IsNot Nothing AndAlso b.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ AndAlso (best = 0 OrElse b.Mass > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(best).Mass) Then best = i
        Next
        Return best
    End Function

    ' Index of the body nearest to a point, 0 when there is none.
    Public Function BPMPIJGFMGGGFGEBMNHHANPBJFOBBONBKPBG(ByVal p As VectorMath.DVector3) As Integer
        Dim best As Integer = 0, bestD As Double = Double.MaxValue
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            Dim b As Body = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            If b IsNot Nothing AndAlso b.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                Dim d As Double = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(p, b.Position)
                If d < bestD Then bestD = d : best = i
            End If
        Next
        Return best
    End Function

    ' Adds a body with the given name and returns its index.
    Public Function NJNJJNCNGEBCBBAGHPKIJIIAPPAEPEGMBKPA(ByVal name As String) As Integer
        Dim i As Integer = POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Name = name
        Return i
    End Function

    ' Adds a named body just off the surface of the selected body and launches it in the orbit
    ' plane at the angle (degrees) with the speed given, on top of the selected body's velocity.
    Public Function OJKMCCIHHLMHHALIKJOLCGNNNLIBIBBLJHFI(ByVal name As String, ByVal angle As Double, ByVal speed As Double) As Integer
        Dim src As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI
        Dim i As Integer = NJNJJNCNGEBCBBAGHPKIJIIAPPAEPEGMBKPA(name)
        If src < 1 OrElse src > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() OrElse src = i Then Return i
        Dim a As Double = angle * Math.PI / 180
        Dim dir As New VectorMath.DVector3(Math.Cos(a), 0, Math.Sin(a))
        Dim s As Body = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(src)
        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            .Position = s.Position + dir * (s.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 1.1)
            .Velocity = s.Velocity + dir * speed
        End With
        Return i
    End Function

    ' Adds a helper body where bodies A and B touch, moving with their common momentum. It carries the
    ' impact's light until that fades, so it neither pulls nor collides (as the placement preview body).
    Public Function NBDPCHKIIOFKGPGPMJPIPCNHFGCNFPMGAKOL(ByVal A As Integer, ByVal B As Integer) As Integer
        Dim bodies As Body() = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
        Dim ma As Double = bodies(A).Mass, mb As Double = bodies(B).Mass, m As Double = ma + mb
        Dim ra As Double = bodies(A).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, rb As Double = bodies(B).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
        Dim pa As VectorMath.DVector3 = bodies(A).Position, pb As VectorMath.DVector3 = bodies(B).Position
        Dim va As VectorMath.DVector3 = bodies(A).Velocity, vb As VectorMath.DVector3 = bodies(B).Velocity
        Dim i As Integer = POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
        With DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            .Position = pa + (pb - pa) * If(ra + rb > 0, ra / (ra + rb), 0.5)
            .Velocity = If(m > 0, (va * ma + vb * mb) / m, (va + vb) / 2)
            .AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM = False : .IBJHEDOLJBEEFJCLMDOODDADNANNOLOEDIBG = False
        End With
        Return i
    End Function
End Class

' The dust groups of the world: each group belongs to a body (its owner id) and the calls made
' for a body reach every group it owns. The groups live in the module array PFBCOF, 1-based.
Public Class DustGroups
    Private Shared Function Groups() As DustGroup()
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND
    End Function

    Private Shared Function Owned(ByVal id As Integer) As List(Of DustGroup)
        Dim r As New List(Of DustGroup)
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BHLJIALPPKNKPOEBMIFLAPFMPKKFFCHGDEFF()
            Dim g As DustGroup = Groups()(i)
            If g IsNot Nothing AndAlso g.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ AndAlso (id < 0 OrElse g.KKOIKFGJPFHINEMOFJEGIALACDPDPGPLBKIN = id) Then r.Add(g)
        Next
        Return r
    End Function

    ' A new group in the first free slot, or at the end.
    Public Function ANOKOBEFFPGFAMEIODMNPILDMPNOCFEOLHGG() As DustGroup
        Dim n As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BHLJIALPPKNKPOEBMIFLAPFMPKKFFCHGDEFF()
        Dim slot As Integer = n + 1
        For i As Integer = 1 To n
            If Groups()(i) Is Nothing OrElse Not Groups()(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then slot = i : Exit For
        Next
        If slot > n Then ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(slot)
        Dim g As New DustGroup
        Groups()(slot) = g
        g.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
        Return g
    End Function

    Public Function LGILDNJGMNIMDOGBPBHIOAAGFGDDDLLFKOBK(ByVal index As Integer) As DustGroup
        Return Groups()(index)
    End Function

    ' Slot of the group owned by the body; -99 when it owns none.
    Public Function GPFJFJDBICMPAFPMKBFKHDJNKONNPJPLALCB(ByVal id As Integer) As Integer
        For i As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BHLJIALPPKNKPOEBMIFLAPFMPKKFFCHGDEFF() To 1 Step -1
            Dim g As DustGroup = Groups()(i)
            If g IsNot Nothing AndAlso g.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ AndAlso g.KKOIKFGJPFHINEMOFJEGIALACDPDPGPLBKIN = id Then Return i
        Next
        Return -99
    End Function

    ' Number of groups in use.
    Public Function PFEAFIEMDEENEHFKMLFJHKOHCNMBHNAHKBEA() As Integer
        Return Owned(-1).Count
    End Function

    Public ReadOnly Property OLIAAIEMMPDJPEEPJPMKADMLMLFGJJIAOPMO As Integer
        Get
            Return PFEAFIEMDEENEHFKMLFJHKOHCNMBHNAHKBEA()
        End Get
    End Property

    ' Frees the slots of the groups of one body.
    Public Sub CNKLMAMBFLHJDJOGAIBMMBHMNINNPCKNNCOH(ByVal id As Integer)
        For Each g As DustGroup In Owned(id)
            g.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
        Next
    End Sub

    ' Puts the particles of the body's groups on orbits around the bodies that hold them.
    Public Sub GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(ByVal id As Integer)
        For Each g As DustGroup In Owned(id)
            g.GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB()
        Next
    End Sub

    ' Removes every group.
    Public Sub EHDPOKOBKDOMPEPDLCHKBJFFNJFLJNEPEJMN()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND = New DustGroup(0) {}
    End Sub

    ' Removes the groups whose owner body is gone.
    Public Sub MPDBLHLJNFKGNCKPDGONECCGDFFBBAMDJNIJ()
        For Each g As DustGroup In Owned(-1)
            Dim o As Integer = g.KKOIKFGJPFHINEMOFJEGIALACDPDPGPLBKIN
            If o < 1 OrElse o > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() OrElse Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(o).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then g.PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
        Next
    End Sub

    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        For Each g As DustGroup In Owned(-1)
            g.UpdateEmitters() : g.UpdateMiniMeshes()
        Next
    End Sub

    Public Sub EDDKBOHMFBFPAFEHHCEMEJECPICCFIEGLLHF()
        For Each g As DustGroup In Owned(-1)
            g.EDDKBOHMFBFPAFEHHCEMEJECPICCFIEGLLHF()
        Next
    End Sub

    Public Sub PJPCOIBDFNIMEKBCMEGNEHNPFLJDBLADMKOI()
        For Each g As DustGroup In Owned(-1)
            g.PJPCOIBDFNIMEKBCMEGNEHNPFLJDBLADMKOI()
        Next
    End Sub

    Public Sub AEBHANCCCDJJFHDECEENOPILLMENKBGFIFJA(ByVal value As Single)
        For Each g As DustGroup In Owned(-1)
            g.AEBHANCCCDJJFHDECEENOPILLMENKBGFIFJA(value)
        Next
    End Sub

    Public Sub BBKBHGDLKEMBCFPLEPLLONPKFLKGDLAADDKF(ByVal value As Double)
        BBKBHGDLKEMBCFPLEPLLONPKFLKGDLAADDKF(-1, value)
    End Sub

    Public Sub BBKBHGDLKEMBCFPLEPLLONPKFLKGDLAADDKF(ByVal id As Integer, ByVal value As Double)
        For Each g As DustGroup In Owned(id)
            g.BBKBHGDLKEMBCFPLEPLLONPKFLKGDLAADDKF(value)
        Next
    End Sub

    Public Sub GMINKEJPAHAMGGCFHJHDEEFODFILIJDJEPPO(ByVal id As Integer, ByVal p As VectorMath.DVector3, ByVal v As VectorMath.DVector3, ByVal m As MTV3D65.TV_3DMATRIX)
        For Each g As DustGroup In Owned(id)
            g.GMINKEJPAHAMGGCFHJHDEEFODFILIJDJEPPO(p, v, m)
        Next
    End Sub

    Public Sub LJIAGHOLNNPNILJKAOBKIJJDFOPIOHDLKDJF(ByVal id As Integer, ByVal offset As VectorMath.DVector3)
        For Each g As DustGroup In Owned(id)
            g.LJIAGHOLNNPNILJKAOBKIJJDFOPIOHDLKDJF(offset)
        Next
    End Sub

    Public Sub KPLNABKMDDICDLOJOHHGFNFIIDKHINADLDOL(ByVal id As Integer, ByVal offset As VectorMath.DVector3)
        For Each g As DustGroup In Owned(id)
            g.KPLNABKMDDICDLOJOHHGFNFIIDKHINADLDOL(offset)
        Next
    End Sub

    Public Sub GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(ByVal id As Integer, ByVal value As Boolean)
        For Each g As DustGroup In Owned(id)
            g.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(value)
        Next
    End Sub
End Class

End Namespace
