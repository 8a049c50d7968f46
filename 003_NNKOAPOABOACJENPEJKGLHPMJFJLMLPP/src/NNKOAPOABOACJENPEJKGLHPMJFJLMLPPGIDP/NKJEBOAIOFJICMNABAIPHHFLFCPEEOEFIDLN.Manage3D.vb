' Walks the 1-based body list of this partial class and pushes per-body updates through helpers on
' BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE and other modules. Several methods give each body computed
' vectors and a distance. These come either from the whole selection or from a copy of the
' selection with the current body masked out. The RemoveMoonFromPlanetsArray overloads recurse
' through bodies whose MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP field equals a given index, calling
' PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL on each link found. The parameterless
' DisplayModPlanets3DAsteroids clears velocities first, then starts that recursion from every body
' whose field is 0.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN

    Public Structure AsteroidFaces
        Dim A As Integer
        Dim B As Integer
        Dim C As Integer
        Dim D As Integer
        Dim E As Integer
    End Structure
    Private Structure DS
        Dim A As Integer
        Dim B As Integer
    End Structure

    Sub ADManage3DBodies()
        Dim i, GR As Integer
        Dim Sx, Sy As Single

        ' Any exception ends the whole pass rather than skipping one body, and the handler
        ' receives i, so the report carries the index of the body that failed.
        Try
            GR = IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            For i = 1 To GR
                If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                    ' Only bodies with PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ set are projected, and
                    ' Sx and Sy are overwritten by each call.
                    CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).NCBCMDEBJOADAIMFIKLDMOAHOBMCHEOCPPLN(), Sx, Sy, False)
                End If
            Next i
        Catch ex As Exception
            GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.ICDMPLMNBACODGCCEHIOADMBKCPNDKLGECLH(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(127794), ex, i)
        End Try
    End Sub
    Sub AddManage3DBodies()
        Dim i As Integer
        ' Nothing happens when OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL returns 0; otherwise that
        ' value is read again and passed with each index that qualifies.
        If GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.DHOLBHCEEFHKEFOGMBFBIALFIIJKBJHOHKDO.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() = 0 Then Exit Sub

        For i = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then
                If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).OGIADBGIPBCDMNNGICEAJNMJNPLFFDCIPJOL = False Then
                    ' The body index returned by IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB is never
                    ' passed on, even if it passes the other two checks.
                    If i <> EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB() Then
                        GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.HMMNMJAJJKDJDJLBOEBINMJLABNOIBAMBEMJ(i, GHBFMIIMPKECLMBGEPEPJHDJGHGELACOHDAA.DHOLBHCEEFHKEFOGMBFBIALFIIJKBJHOHKDO.DCEPEKECGMLLBKMDAPNJKCAOBOGIOOEEHDCI.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL())
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Filtered overload: it descends through the same links as the one-argument version, but only
    ''' calls PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL for indexes found in PlanetsIndexes.
    ''' </summary>
    Sub RemoveMoonFromPlanetsArray(ByVal MoonIndex As Integer, ByVal PlanetsIndexes As Integer())
        Dim i As Integer
        For i = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP = MoonIndex Then
                Dim VI As IndexMatcher = New IndexMatcher(i)
                ' VI binds i so that Array.Exists can test membership, e.g. with PlanetsIndexes
                ' {2,4}, i=4 triggers the call and i=3 does not.
                If Array.Exists(PlanetsIndexes, New Predicate(Of Integer)(AddressOf VI.Matches)) Then
                    BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL(i, MoonIndex)
                End If
                ' The recursion continues below i even when i is not listed, so listed bodies
                ' deeper in the chain are still reached.
                RemoveMoonFromPlanetsArray(i, PlanetsIndexes)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unfiltered overload that calls PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL for every body linked to
    ''' MoonIndex, then repeats for the bodies linked to each of those.
    ''' </summary>
    Sub RemoveMoonFromPlanetsArray(ByVal MoonIndex As Integer)
        Dim i As Integer
        For i = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP = MoonIndex Then
                BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.PCENJFMGFKEICMFIPJAGOJIBOBOGIHDCJPNL(i, MoonIndex)
                RemoveMoonFromPlanetsArray(i)
            End If
        Next
    End Sub

    Sub Update3DBodies()
        ' Nothing is passed to all three helpers, so the vectors and distance are computed once
        ' before the loop and shared by every flagged body.
        Dim VI As VectorMath.DVector3 = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MEMIEALANGIGMNGKMGLIIKDPBFHGFDEPLLDH(Nothing)
        Dim Distance As Double
        Dim VI2 As VectorMath.DVector3 = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(Nothing)
        Distance = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DPOPIIOJECPFNPNHHJIDJJCPFAMKFONJCJEP(Nothing)
        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(i, VI, VI2, Distance)
            End If
        Next
    End Sub

    Sub DisplayModMoons3DAsteroidsCount()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2060) = False Then Exit Sub

        ' Distance comes from the whole unmasked list and is shared by every body in the loop
        ' below.
        Dim Distance As Double = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DPOPIIOJECPFNPNHHJIDJJCPFAMKFONJCJEP(EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
        For Each i As Integer In EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB()
            ' Clone gives each pass its own copy, so masking never alters the list returned by
            ' OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB; e.g. for list {3,5,7} and i=5 the helpers see
            ' {3,-99,7}.
            Dim sourceArray() As Integer = CType(EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Clone(), Integer())
            For j As Integer = 0 To sourceArray.GetUpperBound(0)
                If sourceArray(j) = i Then
                    sourceArray(j) = -99
                End If
            Next
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) Then
                Dim VI As VectorMath.DVector3
                Dim VI2 As VectorMath.DVector3
                ' The vectors are computed only for bodies that pass
                ' HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM, using the list without the current body.
                VI = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MEMIEALANGIGMNGKMGLIIKDPBFHGFDEPLLDH(sourceArray)
                VI2 = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(sourceArray)
                GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(i, VI, VI2, Distance)
                ' RockPeace bodies are also passed to KPLNABKMDDICDLOJOHHGFNFIIDKHINADLDOL as a
                ' one-element array, together with their current velocity.
                If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Type = Body.JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK.RockPeace Then
                    Dim t(0) As Integer
                    t(0) = i
                    KPLNABKMDDICDLOJOHHGFNFIIDKHINADLDOL(t, HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Velocity)
                End If
            End If
        Next
        ' Runs once, after every listed body has been processed, using the full list.
        IJHEFAKKMCEKIBFJLMFCOFIBNGAGJHIPPNBB(EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB())
    End Sub

    Sub DisplayModPlanets3DAsteroidsCount()
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2064) = False) Then Exit Sub
        Dim Distance As Double, VI, VI2 As VectorMath.DVector3

        For Each i As Integer In EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB()
            Dim sourceArray() As Integer = CType(EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB().Clone(), Integer())
            For j As Integer = 0 To sourceArray.GetUpperBound(0)
                If sourceArray(j) = i Then
                    ' Here the current body is masked with 0 instead of -99, e.g. list {3,5} with
                    ' i=3 gives {0,5}.
                    sourceArray(j) = 0
                End If
            Next
            ' Vectors and Distance are recomputed from each masked copy, and this happens for
            ' every listed index, even when the check below then skips the update.
            VI = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MEMIEALANGIGMNGKMGLIIKDPBFHGFDEPLLDH(sourceArray)
            VI2 = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IAKOFMGAIMNLHLOPDJEDMADDONACODFOGGHC(sourceArray)
            Distance = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.DPOPIIOJECPFNPNHHJIDJJCPFAMKFONJCJEP(sourceArray)
            If (BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i)) Then
                GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(i, VI, VI2, Distance)
            End If
        Next
    End Sub

    Sub DisplayModPlanets3DAsteroids()
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2068) = False) Then Exit Sub

        ' Every body's velocity is set to zero before any recursion starts.
        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            Dim oG1 As Body = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
            Dim VI As New VectorMath.DVector3(0.0, 0.0, 0.0)
            oG1.Velocity = VI
        Next i
        Dim EO_ As Integer = 1
        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            ' Each body whose MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP field is 0 starts its own
            ' recursive descent, and EO_ only carries that index.
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP = 0 Then
                EO_ = i
                RemoveMoonFromPlanetsArray(EO_)
            End If
        Next
        ' Called once, after all the descents have finished.
        NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.MPDBLHLJNFKGNCKPDGONECCGDFFBBAMDJNIJ()
    End Sub
    Sub DisplayModPlanets3DAsteroids(ByVal Planets() As Integer)
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2072)) Then Exit Sub

        ' Unlike the parameterless overload, only listed planets that pass
        ' HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM get their velocity zeroed.
        For Each p As Integer In Planets
            If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(p) Then
                Dim oG1 As Body = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(p)
                Dim VI As New VectorMath.DVector3(0.0, 0.0, 0.0)
                oG1.Velocity = VI
            End If
        Next

        Dim EO_ As Integer = 1
        For i As Integer = 1 To IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
            If HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).MEMHIBBJPBHDFPDFEDLFDMGIEPFEAKIBHDAP = 0 Then
                EO_ = i
                ' The descent still covers all linked bodies, but calls are limited to indexes
                ' listed in Planets.
                RemoveMoonFromPlanetsArray(EO_, Planets)
            End If
        Next

        ' After the descents, GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB on
        ' PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND runs once for each selected index.
        For Each i As Integer In EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.OOKONHCBBLLHBJHPLPKBFGAABMGMOJDDCGGB()
            NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND.GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(i)
        Next

        EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(127816))
    End Sub
End Class
End Namespace
