' Re-seeds a fixed pool of particles from simulation bodies and pushes each particle's scale and
' converted position into em by index. processParticles scatters the pool around one body and
' clears two flags. The long refreshParticle overload starts every particle at one point, splits
' the pool by index parity between two bodies, and raises flags as it goes. Both paths end each
' particle the same way: convert the position, scale it by that result times Size, set the scale,
' call a per-index helper, then set the position.
Imports System.Math
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class SimState
#Region "Particles"
    ''' <summary>
    ''' Both re-seeding methods index this pool from 0 to OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1,
    ''' so it must be at least that long before either runs.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL() As Particle

    Dim em As TVMiniMesh
    Dim ADDLBFEEGPIPHKGPMDMFBLDPKJNBBKGIBJLH As Boolean
    Dim OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND As Integer

    Dim MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM As Boolean
    Dim HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH As Boolean
    Dim CHLKDOIGHILNNHFJMNLKMPJNIBCJGNJJDAKH As Boolean
    Dim ACOJGMIDOJHHLDDHOEGGDNPLHINOPNOJDIJA As Double
    Dim PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN() As Integer

    ''' <summary>
    ''' Exits at once unless the check on 2160 passes. Each particle takes body a's colors and
    ''' velocity, and gets a position produced around the origin, then shifted by that body's
    ''' position.
    ''' </summary>
    Public Sub processParticles(ByVal a As Integer)
        Dim p As TV_3DVECTOR
        Dim pScale As Single

        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2160) Then Exit Sub

        ' The count argument is 1000 times the shared factor; refreshParticle passes the same
        ' factor times a count derived from the explosion area.
        OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(CInt(CSng(1000.0F * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC)))
        ' The long refreshParticle overload sets this first flag back to True.
        MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = False
        HPAGMKAMGLFGCJDFIFDJPJKBCIANHMJNCCNH = False
        For i As Integer = 0 To Me.OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
            em.EnableMiniMesh(i, True)
            pScale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(0.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).ColorB = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).ColorVivid
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Color = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).ColorReal
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).ColorDark = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(i)
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Size = AKJAOMGNLGJIPHBMBFJMNOPAJLKKNICBEIPN()
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLKMJGNNGJCDJCENIIPNAIHBKDJNNAHPKIAK(New VectorMath.DVector3(0, 0, 0), 0.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK, 1.0F)
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Position += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).Position
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).Velocity
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).IsNew = True
            ' Position and Size must already be final here, because p is derived from the position
            ' and the scale is the result for p (with 30) times Size.
            p = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Position)
            pScale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(p, 30.0F) * Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Size

            em.SetScale(pScale, pScale, pScale, i)
            JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(i)
            em.SetPosition(p.x, p.y, p.z, i)
        Next
    End Sub

    ''' <summary>
    ''' Passes body a's position and velocity, plus a, to FJKFCABFGJFGDMODHFAOEMKNEDOBDPKKHGMF, not
    ''' to the other overload.
    ''' </summary>
    Public Sub refreshParticle(ByVal a As Integer)
        FJKFCABFGJFGDMODHFAOEMKNEDOBDPKKHGMF(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).Velocity, a)
    End Sub

    Public Sub refreshParticle(ByVal pos As VectorMath.DVector3, ByVal vel As VectorMath.DVector3, ByVal expScale As Single, ByVal a As Integer, ByVal explosionBodySlot As Integer, ByVal explosionArea As Double, Optional ByVal inExplosion As Boolean = False)
        Dim x As Integer
        Dim pScale As Single
        ' The check polarity is the reverse of processParticles: here a passing check on 2172
        ' stops the refresh. A NaN explosionArea also stops it.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2172) Then Exit Sub
        If Double.IsNaN(explosionArea) Then Exit Sub
        ' The area is passed with bounds 100, 3000, 10 and 165, and CInt turns the result into the
        ' base count for the next call.
        x = CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(explosionArea, 100, 3000, 10, 165))
        OMGCPAKIFOEAKEEHMCBMHKKPHJKIPHJEHPNJ(CInt(CSng(x * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC)))
        ' The integer array is replaced by an empty one and the
        ' ADDLBFEEGPIPHKGPMDMFBLDPKJNBBKGIBJLH flag is raised only in explosion mode; otherwise
        ' both keep their earlier values.
        If inExplosion Then
            PHKLJKJKFGLKPHNKJNFMKMCCMOFMADMGPDNN = {}
            ADDLBFEEGPIPHKGPMDMFBLDPKJNBBKGIBJLH = True
        End If
        MPFHDCGOGNGNADMIEOHLDPMKNAOCMBFBNGKM = True
        ACOJGMIDOJHHLDDHOEGGDNPLHINOPNOJDIJA = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + 1000000

        For i As Integer = 0 To Me.OMKEJKJLJAMDBOPEBAHHFLLFJMJLAPMFCNND - 1
            em.EnableMiniMesh(i, True)
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).VanishAge = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
            ' Rnd returns a value in [0, 1), so the offset runs from 40000 up to just under
            ' 100000. For example, Rnd = 0.5 gives 10000 * (3 + 4) = 70000.
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).TempScale = Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).VanishAge + (10000 * ((Rnd() * 6) + 4))
            ' This is true only for even i: for i = 3, 3 / 2 is 1.5 but 3 \ 2 is 1. Even particles
            ' follow body a and odd ones follow explosionBodySlot.
            If i / 2 = i \ 2 Then
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).ColorB = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).ColorVivid
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Color = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).ColorReal
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(a).Velocity
            Else
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).ColorB = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(explosionBodySlot).ColorVivid
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Color = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(explosionBodySlot).ColorReal
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(explosionBodySlot).Velocity
            End If
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).ColorDark = PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(i)
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Size = AKJAOMGNLGJIPHBMBFJMNOPAJLKKNICBEIPN()
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Position = pos
            ' Explosion mode discards the inherited velocity and the Size set above, using
            ' explosionArea for both range arguments and a fixed size of 0.5. Otherwise the
            ' generated offset is added to the body's velocity.
            If inExplosion Then
                With Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i)
                    .Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLKMJGNNGJCDJCENIIPNAIHBKDJNNAHPKIAK(New VectorMath.DVector3(0, 0, 0), explosionArea, explosionArea, 0.0F)
                    .Size = 0.5F
                End With
            Else
                Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Velocity += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLKMJGNNGJCDJCENIIPNAIHBKDJNNAHPKIAK(New VectorMath.DVector3(0, 0, 0), 0.0, explosionArea, 1.0F)
            End If
            Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).IsNew = True

            Dim p As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Position)
            pScale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(p, 30.0F) * Me.GBOOFFLPOPLGCPAELNMGHEILJLKFIHKCGCIL(i).Size

            em.SetScale(pScale, pScale, pScale, i)
            JFIHAPADOAGFACKHNKIIICEKJMBFNDIAGGLB(i)
            em.SetPosition(p.x, p.y, p.z, i)
        Next
        ' This flag is set only after every particle is placed, and processParticles never touches
        ' it.
        Me.CHLKDOIGHILNNHFJMNLKMPJNIBCJGNJJDAKH = True
    End Sub
#End Region

#Region "Structures"
    ''' <summary>
    ''' BodyTemplate is a value type, so assigning one copies all eleven fields.
    ''' </summary>
    Public Structure BodyTemplate
        Dim BaseA As Double
        Dim CreateA As Double
        Dim DestroyA As Double
        Dim BaseB As Double
        Dim BaseC As Double
        Dim ColorRealStr As String
        Dim ColorVividStr As String
        Dim Model As Integer
        Dim Torque As Single
        Dim Molecules As String
        Dim AuxSingle As Single
    End Structure
#End Region
End Class
End Namespace
