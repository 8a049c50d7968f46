Imports MTV3D65
Imports DVec = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports DState = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.KHNGENOFMMLKPOMCFDNCOBMGHMFKOMOHPIGP

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' The simulation's gravity derivatives, unit conversion to the rigid-body engine, body-group
' operations (selection, barycentre, momentum) and per-frame passes over all bodies.
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
    ' The rigid-body engine works in kilometres and in units of 1e12 kg; the simulation in metres
    ' and Earth masses.
    Private Const PhysicsLength As Double = 0.001
    Private Const PhysicsMass As Double = MASS_EARTH / 1.0E+12
    ' Origin of the drawn scene (the camera), so positions are drawn relative to it.
    Private mOrigin As DVec
    Private mViewDistance As Double

    Private Shared Function Bodies() As Body()
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
    End Function

    Private Shared Function Count() As Integer
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
    End Function

    Private Shared Function Active(ByVal i As Integer) As Boolean
        Return i >= 1 AndAlso i <= Count() AndAlso Bodies()(i) IsNot Nothing AndAlso Bodies()(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ
    End Function

    ' The listed body indices (an array of numbers), or every active body when Nothing is given.
    Private Shared Function Listed(ByVal list As IEnumerable) As List(Of Integer)
        Dim r As New List(Of Integer)
        If list Is Nothing Then
            For i As Integer = 1 To Count()
                If Active(i) Then r.Add(i)
            Next
        Else
            For Each o As Object In list
                If Active(CInt(o)) Then r.Add(CInt(o))
            Next
        End If
        Return r
    End Function

#Region "Gravity"
    ' Pull at point x from every active attracting body except skip. Each body is taken at its own
    ' trial position (position plus stage rate times dt), as the four-stage step needs.
    Private Function Pull(ByVal x As DVec, ByVal dt As Double, ByVal skip As Integer) As DVec
        Dim acc As New DVec(0, 0, 0)
        For j As Integer = 1 To Count()
            If j <> skip AndAlso Active(j) AndAlso Bodies()(j).AKJNLCINJNGEABKIFOAIOEFHFAOHPPGOHNLM Then
                Dim other As DVec = Bodies()(j).Position + Bodies()(j).KJKDKHLMJAMNAAJHLOBDAINFNKNFKDCIEJBD * dt
                Dim d As Double = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(x, other)
                If d > 0 Then acc += (other - x) * (BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * Bodies()(j).Mass / (d * d * d))
            End If
        Next
        Return acc
    End Function

    ' Rate of change of body a's state, from a trial state advanced by dt along its stage rates.
    Public Function IPPOHNNDNBNBFBBAACLBIOFGENOPJBPFDAFJ(ByVal a As Integer, ByVal position As DVec, ByVal velocity As DVec, ByVal dt As Double) As DState
        Dim r As DState
        If Not Active(a) Then Return r
        Dim b As Body = Bodies()(a)
        r.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK = velocity + b.FBFFFLDNGPDOFFFPGBJCDCOHCJPGAJLNEOOF * dt
        r.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF = Pull(position + b.KJKDKHLMJAMNAAJHLOBDAINFNKNFKDCIEJBD * dt, dt, a)
        Return r
    End Function

    Public Function BFDEEBNDBBCHBBONIHGOOHHMHABOJCLLBJJO(ByVal a As Integer, ByVal dt As Double) As DState
        If Not Active(a) Then Return New DState
        Return IPPOHNNDNBNBFBBAACLBIOFGENOPJBPFDAFJ(a, Bodies()(a).Position, Bodies()(a).Velocity, dt)
    End Function

    ' Rate of change of a free particle (dust) at the given state; no body is skipped.
    Public Function OKCHKFIHGAGNOCIMOLHAFPPMMGFMOLGMAJHM(ByVal position As DVec, ByVal velocity As DVec, Optional ByVal dt As Double = 0) As DState
        Dim r As DState
        r.OGHLENIIJGNLFHBFEMNGCNHFBFHMDKECIBAK = velocity
        r.OHALANPAJNEHAGEINDJALLCOHJJMLOOEGPOF = Pull(position, dt, 0)
        Return r
    End Function

    ' Repulsion mode: touching bodies bounce (elastic, along the line of centres) instead of merging.
    Private Sub PFLANEFNLDBDPCDLJMAHFLNKAFPFMEKCGMDN(ByVal j As Integer, ByVal i As Integer)
        Dim bi As Body = Bodies()(i), bj As Body = Bodies()(j)
        Dim d As Double = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(bi.Position, bj.Position)
        Dim m As Double = bi.Mass + bj.Mass
        If d <= 0 OrElse m <= 0 Then Return
        Dim n As DVec = (bi.Position - bj.Position) / d
        Dim vn As Double = (bi.Velocity - bj.Velocity).FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(n)
        If vn >= 0 Then Return
        bi.Velocity = bi.Velocity - n * (2 * vn * bj.Mass / m)
        bj.Velocity = bj.Velocity + n * (2 * vn * bi.Mass / m)
    End Sub
#End Region

#Region "Rigid-body engine units"
    Public Function KDOOPGIJIGNJCFCJLBOBDLDOKDAAAEGBBEKM(ByVal a As DVec) As TV_3DVECTOR
        Return New TV_3DVECTOR(CSng(a.X * PhysicsLength), CSng(a.Y * PhysicsLength), CSng(a.Z * PhysicsLength))
    End Function

    Public Function KDOOPGIJIGNJCFCJLBOBDLDOKDAAAEGBBEKM(ByVal a As Double) As Single
        Return CSng(a * PhysicsLength)
    End Function

    Public Function KDHHNNNKALNKIJMGJBKNGDHJEPINDPFGKPHN(ByVal v As DVec) As TV_3DVECTOR
        Return KDOOPGIJIGNJCFCJLBOBDLDOKDAAAEGBBEKM(v)
    End Function

    Public Function ICJEAEBNBEIAEMMFAOILIKDAOENDMJODGALL(ByVal a As TV_3DVECTOR) As DVec
        Return New DVec(a.x / PhysicsLength, a.y / PhysicsLength, a.z / PhysicsLength)
    End Function

    Public Function EINELDGGAOCBGIGGHPGEJFEAMNAGMKLDCEJA(ByVal v As TV_3DVECTOR) As DVec
        Return ICJEAEBNBEIAEMMFAOILIKDAOENDMJODGALL(v)
    End Function

    Public Function EINELDGGAOCBGIGGHPGEJFEAMNAGMKLDCEJA(ByVal s As Single) As Double
        Return s / PhysicsLength
    End Function

    ' Angular velocities are radians per second on both sides.
    Public Function JHPOHLOBAEJMPCOIGCMMCCLHIIBFOBMELPIP(ByVal w As TV_3DVECTOR) As DVec
        Return New DVec(w.x, w.y, w.z)
    End Function

    Public Function LPNAFOHCJJECPEFBHBFMFHFJCDFBHLKJMFFH(ByVal mass As Double) As Single
        Return CSng(mass * PhysicsMass)
    End Function

    ' Number of rigid-body frames.
    Public Function CKFJOOGCODMHIFCKAMPOOONKMDCMENNCFKLE() As Integer
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG Is Nothing Then Return 0
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG.GetUpperBound(0)
    End Function

    ' Makes frame i's engine simulation the active one.
    Public Sub HCIFNCJFKCHNKEHDLDJIEIOGNMOJBJGPFAKA(ByVal i As Integer)
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB Is Nothing OrElse i < 1 OrElse i > CKFJOOGCODMHIFCKAMPOOONKMDCMENNCFKLE() Then Return
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.SetActiveSimulation(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(i).HJJIMDMGGMBLPHDOEJBMLJLPADCCDHBPHDCP)
    End Sub

    ' Writes every body that has an engine body into the engine before it steps.
    Private Sub MDLGDKABINMOIAGEMBIBJFBEAHHANLFFPODA()
        For i As Integer = 1 To Count()
            If Active(i) AndAlso Bodies()(i).GOEPJBKPAANLCHBAPDKOGLCLDKDIOPIGHAJP() Then Bodies()(i).UpdateBodyPosition()
        Next
    End Sub

    ' A body far from every other one leaves the rigid-body engine.
    Private Sub HOBBDDDKEDEDMEBPIHDMDCMMBJGBICEAPMGI(ByVal i As Integer)
        Bodies()(i).RemoveBody()
    End Sub
#End Region

#Region "Placement"
    ' Index of another active body that overlaps body i, 0 when none does.
    Private Function EJMPAPIIFEGPAHDNBJMLCOFGHPLNFGIONFLJ(ByVal i As Integer) As Integer
        For j As Integer = 1 To Count()
            If j <> i AndAlso Active(j) AndAlso GNAHGPKNKAGGMNMJOMKJPIPCOIFNKDNLBGBG(i, j) < Bodies()(i).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK + Bodies()(j).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK Then Return j
        Next
        Return 0
    End Function

    Private Function GNAHGPKNKAGGMNMJOMKJPIPCOIFNKDNLBGBG(ByVal a As Integer, ByVal b As Integer) As Double
        Return VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(Bodies()(a).Position, Bodies()(b).Position)
    End Function

    ' A random point between minDistance and maxDistance from center, in a disc whose thickness is
    ' the distance divided by flatness.
    Private Function BDFMPGGMEACIHLLDDHGBALIINNGCEHLCAAFA(ByVal center As DVec, ByVal minDistance As Double, ByVal maxDistance As Double, ByVal flatness As Double) As DVec
        Dim r As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(minDistance, maxDistance)
        Dim angle As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0, 2 * Math.PI)
        Dim h As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(-1, 1) * r / Math.Max(flatness, 1)
        Return center + New DVec(r * Math.Cos(angle), h, r * Math.Sin(angle))
    End Function

    ' Adds a body made from the given description at the end of the list and returns its index;
    ' with selectIt it becomes the selected body.
    Public Function IDHKNDPNGLGAKOPBHEEAAGMINEMDFCMKCNGD(ByVal info As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EBEKPIOPFCBPKOGAECDMDODLFFCJDLMOEGNE, ByVal selectIt As Boolean, ByVal asPlanet As Boolean, ByVal asStar As Boolean) As Integer
        Dim i As Integer = Count() + 1
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
        Dim b As New Body
        Bodies()(i) = b
        b.NPKCFOALHFBJCHFGCONBKFEHNMMDKHGKNGON(i)
        b.Name = info.CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH
        b.Mass = info.IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP
        b.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = info.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
        b.Density = info.KJBNANEDANEBJHMFJNKGNDIFFLDDPPAJBEOF
        b.PEFECGNKDAOBLFMLBDBCGIKLCANGNDJCAFGI = info.ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ
        If asStar Then b.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.STAR Else If asPlanet Then b.Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.PLANET
        If selectIt Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI = i
        Return i
    End Function
#End Region

#Region "Body groups"
    ' Centre of mass of the listed bodies (all when Nothing).
    Public Function MEMIEALANGIGMNGKMGLIIKDPBFHGFDEPLLDH(ByVal list As IEnumerable) As DVec
        Dim sum As New DVec(0, 0, 0), m As Double = 0
        For Each i As Integer In Listed(list)
            sum += Bodies()(i).Position * Bodies()(i).Mass : m += Bodies()(i).Mass
        Next
        If m > 0 Then Return sum / m
        Return sum
    End Function

    Public Function MGOKMLCADDJPGDFHEHOOOMEPFFEGBMAAPNBD(ByVal list As IEnumerable) As DVec
        Return MEMIEALANGIGMNGKMGLIIKDPBFHGFDEPLLDH(list)
    End Function

    ' Velocity of the centre of mass of the listed bodies.
    Public Function IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(ByVal list As IEnumerable) As DVec
        Dim sum As New DVec(0, 0, 0), m As Double = 0
        For Each i As Integer In Listed(list)
            sum += Bodies()(i).Velocity * Bodies()(i).Mass : m += Bodies()(i).Mass
        Next
        If m > 0 Then Return sum / m
        Return sum
    End Function

    ' Total momentum of the listed bodies.
    Public Function MJPAFMOCPJJDDJJNDHEHHBFCLMNGFJEEDEIM(ByVal list As IEnumerable) As DVec
        Dim p As New DVec(0, 0, 0)
        For Each i As Integer In Listed(list)
            p += Bodies()(i).KDCKNICCEMLAJMCJCANHGNHCEKKDNNICLCDE()
        Next
        Return p
    End Function

    ' Total mass of the listed bodies.
    Public Function DPOPIIOJECPFNPNHHJIDJJCPFAMKFONJCJEP(ByVal list As IEnumerable) As Double
        Dim m As Double = 0
        For Each i As Integer In Listed(list)
            m += Bodies()(i).Mass
        Next
        Return m
    End Function

    ' Total kinetic energy of the listed bodies.
    Public Function PKJBLKEEFOKFAAAACILLPEFELNMPNIHJPMIL(ByVal list As IEnumerable) As Double
        Dim e As Double = 0
        For Each i As Integer In Listed(list)
            e += Bodies()(i).AEPJEOMKIPDEJFBJANAMFHBNMEGJOHIOALMC()
        Next
        Return e
    End Function

    ' The dust of the listed bodies takes on the given velocity as well.
    Private Sub KPLNABKMDDICDLOJOHHGFNFIIDKHINADLDOL(ByVal list As Integer(), ByVal velocity As DVec)
        For Each i As Integer In list
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.KPLNABKMDDICDLOJOHHGFNFIIDKHINADLDOL(i, velocity)
        Next
    End Sub

    ' Removes the common motion of the listed bodies, so their total momentum becomes zero.
    Public Sub IJHEFAKKMCEKIBFJLMFCOFIBNGAGJHIPPNBB(ByVal list As IEnumerable)
        Dim v As DVec = IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(list)
        For Each i As Integer In Listed(list)
            Bodies()(i).Velocity = Bodies()(i).Velocity - v
        Next
    End Sub

    ' Multiplies the velocities of the listed bodies (-1 reverses them, 0 stops them).
    Public Sub FIBLPMBEKMPDFHBBCJKGOBMCKFGOJLMJCLOH(ByVal list As IEnumerable, ByVal factor As Double)
        For Each i As Integer In Listed(list)
            Bodies()(i).Velocity = Bodies()(i).Velocity * factor
        Next
    End Sub

    ' The body that pulls body i hardest, 0 when none does.
    Private Function Strongest(ByVal i As Integer) As Integer
        Dim best As Integer = 0, bestPull As Double = 0
        For j As Integer = 1 To Count()
            If j <> i AndAlso Active(j) Then
                Dim d As Double = GNAHGPKNKAGGMNMJOMKJPIPCOIFNKDNLBGBG(i, j)
                If d > 0 AndAlso Bodies()(j).Mass / (d * d) > bestPull Then bestPull = Bodies()(j).Mass / (d * d) : best = j
            End If
        Next
        Return best
    End Function

    ' Puts the listed bodies (all when none given) on circular orbits around the body that pulls
    ' each of them hardest.
    Public Sub DEGDEMIDFJNJOLLOFJKDANDDBNNDBBDLKOED(Optional ByVal list As IEnumerable = Nothing)
        For Each i As Integer In Listed(list)
            Dim p As Integer = Strongest(i)
            If p > 0 Then Bodies()(i).Velocity = PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL(Bodies()(i).Position, p)
        Next
    End Sub

    Public Sub BDGGOJIDCDLIAMEAJOBDENAEDKLOEDFHCJNB(ByVal i As Integer)
        DEGDEMIDFJNJOLLOFJKDANDDBNNDBBDLKOED(New Integer() {i})
    End Sub

    ' After a simulation is loaded every body rebuilds what it shows.
    Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        For i As Integer = 1 To Count()
            If Active(i) Then Bodies()(i).NGEICOLOMAGFGECLGNFABAMJFMKMMJDAPIGA(Nothing)
        Next
    End Sub

    ' Sets the first two selected bodies on a circular orbit around their common centre of mass.
    Public Sub BLPMBEIGMOMDJKBAMBPLKNAFFNJKCNGLBLLH()
        Dim l As List(Of Integer) = Listed(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
        If l.Count < 2 Then Return
        Dim a As Body = Bodies()(l(0)), b As Body = Bodies()(l(1))
        Dim m As Double = a.Mass + b.Mass
        Dim d As DVec = b.Position - a.Position
        Dim r As Double = d.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()
        If m <= 0 OrElse r <= 0 Then Return
        ' Direction of travel: perpendicular to the line of centres, in the horizontal plane.
        Dim t As New DVec(-d.Z, 0, d.X)
        If t.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() = 0 Then t = New DVec(0, 0, 1) Else t = t.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
        Dim v As Double = Math.Sqrt(BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * m / r)
        Dim c As DVec = IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(New Integer() {l(0), l(1)})
        a.Velocity = c - t * (v * b.Mass / m)
        b.Velocity = c + t * (v * a.Mass / m)
    End Sub
#End Region

#Region "Per-frame passes"
    ' Applies each body's computed step.
    Public Sub CAIPKFPPDFDMNLNKGIKPCADKHFBIPJBDOFKG()
        For i As Integer = 1 To Count()
            If Active(i) Then Bodies()(i).HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Next
    End Sub

    Public Sub GOIBMFOACNKNLNLMCKPIOMLJHJNDDBKCGKMI()
        For i As Integer = 1 To Count()
            If Active(i) Then Bodies()(i).GOIBMFOACNKNLNLMCKPIOMLJHJNDDBKCGKMI()
        Next
    End Sub

    Public Sub CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE()
        For i As Integer = 1 To Count()
            If Active(i) Then Bodies()(i).CNBNJNEDCJGILLEIPCHMIGJGBDONBCFCPBPE()
        Next
        ' Impact effects run with the shown frame: they follow their host body, fade and end.
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GKHJMKKLJMLIGOIPBJEABCDPGMNCIPMJBEHH()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL(i).HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Next
    End Sub

    Public Sub OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
        For i As Integer = 1 To Count()
            If Active(i) Then Bodies()(i).OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
        Next
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GKHJMKKLJMLIGOIPBJEABCDPGMNCIPMJBEHH()
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL(i).OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
        Next
    End Sub

    ' While time stands still only the drawing is refreshed.
    Public Sub DAGPDOJOIPMMOEDCPJFKMMPKCPJOJINHONFH()
        OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
    End Sub

    ' Removes every body.
    Private Sub CAEBFGEOBHMEEPAKFCHKALFFDGNHFNCDINDP()
        For i As Integer = 1 To Count()
            If Active(i) Then Bodies()(i).IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
        Next
    End Sub

    ' Removes every explosion.
    Public Sub JELMOPLJCGKNJKGDLDNCIAEDEBFEABOGGFJP()
        For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GKHJMKKLJMLIGOIPBJEABCDPGMNCIPMJBEHH()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL(i) IsNot Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL(i).IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
        Next
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NHIDCHKAAFEHPOADMGGFDKKCBGIDFIGGMJAL = New IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI(0) {}
    End Sub

    ' A change of time speed (the simulation clock's speed is its time step, so there is nothing more to scale).
    Public Sub POGPCHBKIGPCIJMPDPDFOGKEOFFANOCLABKB(ByVal newSpeed As Double, ByVal oldSpeed As Double)
    End Sub
#End Region

#Region "Drawing"
    ' The scene is drawn relative to this point (the camera), which keeps single-precision
    ' drawing accurate far from the world origin.
    Public Sub EDPBGMBDMLONNBDIPBHAEEIFHADPELKELCDJ(ByVal origin As DVec)
        mOrigin = origin
    End Sub

    Public Function EFHKHGCKHFJGFDIBBCNJNMLFEDICBAEIOMBA(ByVal a As DVec) As DVec
        Return a - mOrigin
    End Function

    Public Sub LAMLGJKMBEHFNJCGBBBDKAFJDDGOPACLMLAP(ByVal viewDistance As Double)
        mViewDistance = viewDistance
    End Sub

    Public Sub FLOJHNIJFANHKDHLFMEEJEFIMHOGKFFCFPJP()
        EDPBGMBDMLONNBDIPBHAEEIFHADPELKELCDJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.Position)
    End Sub

    Public Sub MHNEAKBHCEGIIKDLNDNKCNLLLNEAHGPCBFFA()
        FLOJHNIJFANHKDHLFMEEJEFIMHOGKFFCFPJP()
    End Sub

    ' First overlay layer: the orbit elements of the selected body.
    Public Sub GPCNECMEDGJJHJOANOCMFLPAKFLLLPFLNHMG()
        LEPPDIDCKMHEIPGHFECMDPIIPPOPNMBNJCLH()
    End Sub

    ' Rings around the selected bodies.
    Public Sub KOIOLOAEPNCEKKJPANLHCIJDEHHHNKFJAEOO()
        For Each i As Integer In Listed(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
            NBEPGKLIGAGMENDMILAKLLIBPLBFOEECHIPM(i, 1.0F)
        Next
    End Sub

    ' Rings around every body seen from far enough that it is smaller than its ring.
    Public Sub KMDLFJPDHJIOGOALFMDPBGBBLDEODJMMPPEJ()
        For i As Integer = 1 To Count()
            If Active(i) AndAlso Bodies()(i).CIHEFPAFIAIMNIFGMGLCKOOBGGGIGHNOCMJO() < 4 Then BEMDJGJIJOGLLKIFFPGBCDBIAELGBOMCLEFB(i, 0.5F, False)
        Next
    End Sub

    ' Draws a ring around body i on screen (a segment a pixel of radius, at most 360); highlighted rings are drawn
    ' brighter and wider. A body with no finite screen size (one on the camera's eye) gets none.
    Public Sub BEMDJGJIJOGLLKIFFPGBCDBIAELGBOMCLEFB(ByVal i As Integer, ByVal alpha As Single, ByVal highlighted As Boolean)
        If Not Active(i) OrElse DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH Is Nothing Then Return
        Dim x, y As Single
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(Bodies()(i).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN(), x, y)
        Dim r As Single = Bodies()(i).CIHEFPAFIAIMNIFGMGLCKOOBGGGIGHNOCMJO() / 2 + If(highlighted, 8, 5)
        If Single.IsNaN(r) OrElse Single.IsInfinity(r) Then Return
        Dim c As Integer = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(Bodies()(i).ColorVivid, If(highlighted, alpha, alpha * 0.5F))
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Circle(x, y, r, CInt(Math.Min(r + 4, 360)), c)
    End Sub

    Public Sub NBEPGKLIGAGMENDMILAKLLIBPLBFOEECHIPM(ByVal i As Integer, ByVal alpha As Single)
        BEMDJGJIJOGLLKIFFPGBCDBIAELGBOMCLEFB(i, alpha, True)
    End Sub

    ' Label text size grows with the body's mass, within the sizes the text drawer loads (8 to 15).
    Public Function AJCPPPLJEBHBPNFENPKDFJLMCFLBHEFMIFDM(ByVal mass As Double) As Integer
        Return CInt(Math.Min(15, Math.Max(8, 8 + 1.5 * Math.Log10(Math.Max(mass, 0) + 1))))
    End Function

    ' Rigid bodies in the engine, for the watch list.
    Private Function KEKPBNGGKFKEIKLIMPHOLLLOBMJFKPMLJPCA() As Integer
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB Is Nothing Then Return 0
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetBodyCount()
    End Function

    ' Index of a new mesh slot for a body's halo.
    Public Function NPAKCBDIOCABKDLKBAOCLOJFCHPJGAHJIGKI() As Integer
        Dim n As Integer = If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF Is Nothing, 0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF.GetUpperBound(0)) + 1
        ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF(n)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFGKADPFHKLLENBKAIINPCFKGCNCFBMPPENF(n) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateBillboard(-1, 0, 0, 0, 1, 1)
        Return n
    End Function
#End Region
End Class
End Namespace
