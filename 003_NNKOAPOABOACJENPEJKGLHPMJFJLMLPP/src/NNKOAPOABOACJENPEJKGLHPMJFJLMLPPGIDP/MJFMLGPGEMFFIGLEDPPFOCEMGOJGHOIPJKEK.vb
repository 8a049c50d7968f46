' Keeps a list of named groups, each holding pairs of body ids and a set of per-category flags,
' and draws the visible groups as 3D lines and screen labels for the current category. Groups and
' the link arrays inside them leave slot 0 unused, so the loops start at 1. New groups come in
' through IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF, which resolves category names through
' GetCategoryIndex and grows the shared categoryNames list as new names appear. Both drawing
' methods call Load on first use. Load resets all state, keeps the current category and runs a
' loader before setting IsLoaded.
Imports System.Math
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class MJFMLGPGEMFFIGLEDPPFOCEMGOJGHOIPJKEK
    ''' <summary>
    ''' Cleared by Reset and set by Load once the loader has run. The drawing methods test it so
    ''' that loading happens on first use.
    ''' </summary>
    Public IsLoaded As Boolean
    Dim currentCategory As String
    ''' <summary>
    ''' Position in each group's category flags, resolved from currentCategory by SetCategory. Only
    ''' groups flagged at this position are drawn.
    ''' </summary>
    Dim currentCategoryIndex As Integer
    Dim labelColor As Integer
    ''' <summary>
    ''' Position in this array is the category index. Reset seeds three entries, and lookups append
    ''' any name not yet present.
    ''' </summary>
    Dim categoryNames() As String
    ''' <summary>
    ''' Returns the position of a lower-cased, space-trimmed name, appending the name when it is not
    ''' present. The last match wins if names repeat.
    ''' </summary>
    Private Function GetCategoryIndex(ByVal name As String) As Integer
        Dim index As Integer = -1
        ' When the check on 1456 is true, the search and normalising are skipped, so index stays
        ' -1 and the name is appended exactly as passed.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1456) Then
            name = name.ToLower().Trim(" ")
            For i As Integer = 0 To categoryNames.GetUpperBound(0)
                If categoryNames(i) = name Then
                    index = i
                End If
            Next
        End If
        ' After Reset the list holds three defaults, so the first unknown name is appended at
        ' index 3.
        If index = -1 Then
            index = categoryNames.GetUpperBound(0) + 1
            ReDim Preserve categoryNames(index)
            categoryNames(index) = name
        End If
        ' From index 10 upward a message is shown and logged, but the index is still returned and
        ' used by the caller.
        If index > 9 Then
            MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108372))
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108466), Nothing)
        End If
        Return index
    End Function
    ''' <summary>
    ''' Adds one group from a name, a comma-separated category list and a comma-separated list of
    ''' body-id pairs. It runs only when the check on 1460 is true.
    ''' </summary>
    Public Sub IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ByVal name As String, ByVal categories As String, ByVal links As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1460) Then
            If name <> "" And links <> "" Then
                ' Grows Groups by one. From here GroupCount() is the new last slot, so every
                ' Groups(GroupCount()) below writes to this group.
                ReDim Preserve Groups(GroupCount() + 1)
                Groups(GroupCount()) = New HHMMEEIABKFHGLDOLBABIAGLENEGCIJCNFHE
                Groups(GroupCount()).CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH = name
                If categories <> "" Then
                    Dim categoryList() As String = categories.Split(",")
                    For i As Integer = 0 To categoryList.GetUpperBound(0)
                        ' Each listed category is resolved, appended if new, and flagged on this
                        ' group.
                        Groups(GroupCount()).HICHEDPBFCJNFDIELFMDMIKPOEIOMLMEABNM(GetCategoryIndex(categoryList(i))) = True
                    Next
                End If
                ' Both link arrays restart with one unused slot 0, so pairs are stored from index
                ' 1.
                ReDim Groups(GroupCount()).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(0)
                ReDim Groups(GroupCount()).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO(0)
                ' Flag 0 is cleared and flag 1 set whatever categories were listed.
                Groups(GroupCount()).HICHEDPBFCJNFDIELFMDMIKPOEIOMLMEABNM(0) = False
                Groups(GroupCount()).HICHEDPBFCJNFDIELFMDMIKPOEIOMLMEABNM(1) = True
                Dim bodyIds() As String = links.Split(",")
                ' An odd id count is only logged. The pair loop then drops the last id: "3,7,5"
                ' gives upper bound 2, the loop runs i=0 only, and it stores (3,7).
                If (bodyIds.GetUpperBound(0) + 1) Mod 2 <> 0 Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108560) & name, Nothing)
                End If
                For i As Integer = 0 To bodyIds.GetUpperBound(0) - 1 Step 2
                    Dim firstBody As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EKAADNICDEAEFMEAAIAIPGJMDIHCHEJLLJOH(bodyIds(i))
                    Dim secondBody As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EKAADNICDEAEFMEAAIAIPGJMDIHCHEJLLJOH(bodyIds(i + 1))
                    ' Both ids must pass this check. A failing pair is logged and skipped. Only an
                    ' accepted pair sets PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ, which the drawing
                    ' methods require.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(firstBody) And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(secondBody) Then
                        Groups(GroupCount()).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
                        ReDim Preserve Groups(GroupCount()).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(Groups(GroupCount()).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL.GetUpperBound(0) + 1)
                        ReDim Preserve Groups(GroupCount()).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO(Groups(GroupCount()).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO.GetUpperBound(0) + 1)
                        ' The two ids go to the same position in the two parallel arrays, so entry
                        ' j of one pairs with entry j of the other.
                        Groups(GroupCount()).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(Groups(GroupCount()).DGPICPOKJDDOFAADJKIKACKDPJPCAMJDINPG()) = firstBody
                        Groups(GroupCount()).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO(Groups(GroupCount()).DGPICPOKJDDOFAADJKIKACKDPJPCAMJDINPG()) = secondBody
                    Else
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108634) & firstBody & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108716) & secondBody, Nothing)
                    End If
                Next
            Else
                ' An empty name or empty links list is logged, and no group is added.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108726), Nothing)
            End If
        End If
    End Sub

    Public Groups() As HHMMEEIABKFHGLDOLBABIAGLENEGCIJCNFHE

    ''' <summary>
    ''' Upper bound of Groups. Because slot 0 is a placeholder, this equals the number of added
    ''' groups: 0 after Reset, so the loops from 1 do not run.
    ''' </summary>
    Public ReadOnly Property GroupCount() As Integer
        Get
            Return Groups.GetUpperBound(0)
        End Get
    End Property

    ''' <summary>
    ''' Empties the groups, restores the three default categories, marks the data unloaded and
    ''' switches to the default category.
    ''' </summary>
    Public Sub Reset()
        ReDim Groups(0)
        ReDim categoryNames(2)
        categoryNames(0) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108776)
        categoryNames(1) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108788)
        categoryNames(2) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108798)
        IsLoaded = False
        ' Runs after categoryNames is reseeded, so the default's index is resolved against the
        ' fresh list.
        SetCategory(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108816))
    End Sub
    Public Sub Load()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ELOKMKFNKIDFMCDLODGBACLBILDNOJOPFAOM.EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108834), 0.0F, False)
        If Not IsLoaded Then
            ' Reset switches to the default category, so the current one is saved and re-set
            ' afterwards. This re-resolves its index against the new list and appends it if it is
            ' not a default.
            Dim savedCategory As String = currentCategory
            Reset()
            SetCategory(savedCategory)
            Dim loader As New LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM
            loader.DMDNOANMKHAFBDIBNLHKJNKNLLJGNEBNCJNO(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108890))
            ' Set after the loader even if it added no groups, so later draws do not reload.
            IsLoaded = True
        End If
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ELOKMKFNKIDFMCDLODGBACLBILDNOJOPFAOM.IPAOIKJHIJFOODEBFBLJMPKDOINEGHHGCMNF()
    End Sub
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        ' Colour value handed to the text call in DrawLabel for every group name.
        labelColor = &HFFEDEBC5
        ' Allocates Groups and categoryNames before any use. Without it GroupCount and the
        ' category lookups would work on unallocated arrays.
        Reset()
    End Sub

    Public Sub SetCategory(ByVal name As String)
        currentCategory = name
        currentCategoryIndex = GetCategoryIndex(name)
    End Sub

    ''' <summary>
    ''' Draws one 3D line per stored body pair for each group that has an accepted pair and is
    ''' flagged for the current category. It returns at once when the check on 1464 is true.
    ''' </summary>
    Public Sub CFDELCNJPDAKIHPEKIACGLHMDEGNIPONNFIA()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1464) Then Return
        If Not IsLoaded Then Load()

        For i As Integer = 1 To GroupCount()
            If Groups(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ And Groups(i).HICHEDPBFCJNFDIELFMDMIKPOEIOMLMEABNM(currentCategoryIndex) Then
                For j As Integer = 1 To Groups(i).DGPICPOKJDDOFAADJKIKACKDPJPCAMJDINPG
                    ' Each end is the body's Position, found by id and passed through
                    ' NHHJEMOCPFFKCGLCGFHOHLNLFEPFLPFEHIJF before drawing.
                    Dim lineStart As TV_3DVECTOR = _
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.NHHJEMOCPFFKCGLCGFHOHLNLFEPFLPFEHIJF( _
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Groups(i).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(j)) _
                            .Position)
                    Dim lineEnd As TV_3DVECTOR = _
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.NHHJEMOCPFFKCGLCGFHOHLNLFEPFLPFEHIJF( _
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Groups(i).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO(j)) _
                            .Position)
                    ' Every line uses the same colour, built from 1, 1, 1 and 0.5.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Line3D(lineStart.x, lineStart.y, _
                                                                         lineStart.z, lineEnd.x, _
                                                                         lineEnd.y, lineEnd.z, _
                                                                         EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(1.0F, 1.0F, _
                                                                                                                                  1.0F, 0.5))
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws the name label of each group that has an accepted pair and is flagged for the current
    ''' category.
    ''' </summary>
    Public Sub KMDLFJPDHJIOGOALFMDPBGBBLDEODJMMPPEJ()
        If Not IsLoaded Then Load()

        For i As Integer = 1 To GroupCount()
            If Groups(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ And Groups(i).HICHEDPBFCJNFDIELFMDMIKPOEIOMLMEABNM(currentCategoryIndex) Then
                DrawLabel(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like GetCategoryIndex, but 0 is both the start value and the not-found marker, because
    ''' Nothing is 0 for Integer. A name found at position 0 is therefore appended again.
    ''' </summary>
    Private Function FindCategoryIndex(ByVal name As String) As Integer
        Dim index As Integer = 0
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1468) Then
            name = name.ToLower().Trim(" ")
            For i As Integer = 0 To categoryNames.GetUpperBound(0)
                If categoryNames(i) = name Then
                    index = i
                End If
            Next
        End If
        If index = Nothing Then
            index = categoryNames.GetUpperBound(0) + 1
            ReDim Preserve categoryNames(index)
            categoryNames(index) = name
        End If
        If index > 9 Then
            MessageBox.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(108930))
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(109024), Nothing)
        End If
        Return index
    End Function

    ''' <summary>
    ''' Draws a group's name near a point derived from all the distinct bodies in its pairs. It runs
    ''' only when the check on 1472 is true.
    ''' </summary>
    Private Sub DrawLabel(ByVal groupIndex As Integer)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1472) Then
            Dim bodies() As Integer
            Dim bodyCount As Integer

            ReDim bodies(0)
            bodyCount = 0

            ' Collects distinct ids from both sides of every pair into a 1-based list. Pairs (3,7)
            ' and (7,9) give bodies 3, 7 and 9 with bodyCount 3.
            For i As Integer = 1 To Groups(groupIndex).DGPICPOKJDDOFAADJKIKACKDPJPCAMJDINPG()
                Dim found As Boolean = False
                For l As Integer = 1 To bodies.GetUpperBound(0)
                    If bodies(l) = Groups(groupIndex).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(i) Then
                        found = True
                    End If
                Next
                If found = False Then
                    bodyCount = bodyCount + 1
                    ReDim Preserve bodies(bodyCount)
                    bodies(bodyCount) = Groups(groupIndex).IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(i)
                End If
                found = False
                For l As Integer = 1 To bodies.GetUpperBound(0)
                    If bodies(l) = Groups(groupIndex).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO(i) Then
                        found = True
                    End If
                Next
                If found = False Then
                    bodyCount = bodyCount + 1
                    ReDim Preserve bodies(bodyCount)
                    bodies(bodyCount) = Groups(groupIndex).GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO(i)
                End If
            Next
            ' The collected list, with its unused slot 0, is reduced to one DVector3. That vector
            ' is then converted twice to get the TV_3DVECTOR where the label is anchored.
            Dim bodyGroup As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.MGOKMLCADDJPGDFHEHOOOMEPFFEGBMAAPNBD(bodies)
            Dim center As TV_3DVECTOR = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM( _
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(bodyGroup))

            ' The label is drawn only when this check on the centre passes. It is projected to
            ' screen space and drawn 5 pixels right of and below the projected point.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(center) Then
                Dim screenX As Single
                Dim screenY As Single
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(center, screenX, screenY, False)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.JBJNGGNNGAOEIHEPDEKMLGPJMKBIKMDEGAEI(Groups(groupIndex).CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH, 11, CInt(screenX) + 5, _
                                          CInt(screenY) + 5, labelColor)
            End If
        End If
    End Sub
End Class
End Namespace
