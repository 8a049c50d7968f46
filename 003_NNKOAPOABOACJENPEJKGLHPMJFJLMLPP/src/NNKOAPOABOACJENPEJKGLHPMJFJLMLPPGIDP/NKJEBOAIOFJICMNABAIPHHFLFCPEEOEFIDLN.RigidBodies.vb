' Steps a set of physics simulations, handles their collision events, and measures how close
' bodies are to a point. The first routine walks the flagged simulation entries and steps each one
' once. It then polls that step's collision events and marks both bodies in each event. For events
' with positive force it computes a value from the impulse and the two masses, plus a direction,
' and hands them on. The two counting functions walk the same flagged entries, making each one's
' simulation active in turn to sum body counts, and then restore the simulation that was active
' before. The last routine finds the smallest adjusted distance from a point, placed along a
' direction, to the qualifying bodies.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
    Public Sub HGEFGCOIELCEEDJAGFPDFPFKOKOKEGJEKNJI()
        ' Returns at once when the check on 1984 passes, so nothing is stepped and none of the
        ' later calls run.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1984) Then
            Return
        End If

        ' Or does not short-circuit, so the count function runs even when the flag is false; the
        ' sub exits if the flag is off or the count is zero or below.
        If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.PDOHOOABCIPNNNGNIBEDMEHIEMLLLHPEBDKI Or CKFJOOGCODMHIFCKAMPOOONKMDCMENNCFKLE() <= 0 Then
            Return
        End If

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(126844), KEKPBNGGKFKEIKLIMPHOLLLOBMJFKPMLJPCA(), "", True, 1)


        '-----------------------------------------------------------------------
        Dim i, j, k, bodyId1, bodyId2 As Integer
        Dim vel As Single
        Dim impulse As Double, ForceNormal As VectorMath.DVector3
        Dim collisionEvent As MTV3D65.TV_EVENT_PHYSICSCOLLISION

        ' Entries are indexed from 1, and the upper bound is evaluated once when the loop starts.
        For i = 1 To CKFJOOGCODMHIFCKAMPOOONKMDCMENNCFKLE()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                HCIFNCJFKCHNKEHDLDJIEIOGNMOJBJGPFAKA(i)

                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.SetMaterialInteractionEvents(0, 0)

                MDLGDKABINMOIAGEMBIBJFBEAHHANLFFPODA()

                ' Advances the simulation by a fixed step of 1.0 whatever the elapsed time;
                ' collision events are read only after this step.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.Simulate(1.0F)

                ' j is the number of events from this step, read by zero-based index; when it is 0
                ' the event loop is skipped.
                j = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.PollEvents()

                If (j) > 0 Then
                    For k = 0 To j - 1
                        collisionEvent = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetEventCollisionDesc(k)

                        ' Translates the event's body handles into indices into the body table
                        ' used below.
                        bodyId1 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BIBMDAMOGEIAGDDLDKPHPCBJLHMGGFFDDKBA(collisionEvent.iBody1)
                        bodyId2 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BIBMDAMOGEIAGDDLDKPHPCBJLHMGGFFDDKBA(collisionEvent.iBody2)

                        ' Both bodies are marked for every polled event, including those whose
                        ' force is zero or below.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId1).MGFFPFCGHLLMGKIMNKCHADDLBIJDDEEECMMN = True
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId2).MGFFPFCGHLLMGKIMNKCHADDLBIJDDEEECMMN = True

                        If collisionEvent.fForce > 0 Then
                            impulse = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.EINELDGGAOCBGIGGHPGEJFEAMNAGMKLDCEJA(collisionEvent.fNormalSpeed)

                            ' Divides the squared impulse by the sum of inverse masses: impulse 2
                            ' with masses 1 and 1 gives 4 / 2 = 2. A zero mass makes its inverse
                            ' infinite in Double arithmetic, so the result is 0 rather than an
                            ' error.
                            vel = CSng(impulse * impulse / (1.0# / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId1).Mass + 1.0# / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId2).Mass))


                            ' The direction is built from both body positions and a field of the
                            ' first body.
                            ForceNormal = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNFLJFAHLAGHJGBACPOEBGLIGNFAPFJJHGFP(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId1).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId2).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyId1).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)

                            ' Impulse, direction and value are forwarded only when this setting is
                            ' on, with the last argument fixed at False.
                            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.ICAPHNPPBGJIKKKPMALKFNEDLBPAJEALLKCI Then
                                KCELGADOLGGJHHPIMDIGLPGCGJFHNHAJLBNF(impulse, ForceNormal, vel, bodyId1, bodyId2, False)
                            End If
                        End If
                    Next
                End If
            End If
        Next


        '-----------------------------------------------------------------------
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(126918), JAEGGGLIJOOAKEJBGGCPLHDHAFHDKEOFHKPH(), "", True, 1)

        '-----------------------------------------------------------------------
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.KJGAGPALNAAFCDLAKOOAOAKNOENMJJCFMNNI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(126952), JFCADAMBFPCCHPJALPJPKFGFGODHOKMHMNGF(), "", True, 1)
    End Sub

    ''' <summary>
    ''' Each entry's simulation is made active before its body count is read, and the counts are
    ''' summed. The result is 0 when no entry is flagged.
    ''' </summary>
    Public Function JAEGGGLIJOOAKEJBGGCPLHDHAFHDKEOFHKPH() As Integer
        Dim count As Integer = 0


        Dim saveActive As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetActiveSimulation

        Dim i As Integer
        For i = 1 To CKFJOOGCODMHIFCKAMPOOONKMDCMENNCFKLE()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.SetActiveSimulation(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(i).HJJIMDMGGMBLPHDOEJBMLJLPADCCDHBPHDCP)

                count += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetBodyCount
            End If
        Next

        ' Restores the simulation that was active on entry, so the switching above does not leak
        ' to the caller.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.SetActiveSimulation(saveActive)
        Return count
    End Function

    ''' <summary>
    ''' Walks the entries the same way as the function above but sums active body counts instead of
    ''' total body counts.
    ''' </summary>
    Public Function JFCADAMBFPCCHPJALPJPKFGFGODHOKMHMNGF() As Integer
        Dim count As Integer = 0

        Dim saveActive As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetActiveSimulation

        Dim i As Integer
        For i = 1 To CKFJOOGCODMHIFCKAMPOOONKMDCMENNCFKLE()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.SetActiveSimulation(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNIPBDLNBJCFKLBOGFGDFMPDKCPLONGHNFDG(i).HJJIMDMGGMBLPHDOEJBMLJLPADCCDHBPHDCP)

                count += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.GetActiveBodyCount
            End If
        Next

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EDHKGPINEGOMHAMDFPEHJGCHMAFHPOKGHIFB.SetActiveSimulation(saveActive)
        Return count
    End Function


    ''' <summary>
    ''' Does nothing unless the check on 1988 passes; in that case position and distance keep the
    ''' values the caller passed in.
    ''' </summary>
    Public Sub OOIPEPOEAJNIKPKNJDLDCPCHJANDBIJEEKKI(ByVal orgin As VectorMath.DVector3, ByVal direction As Double, ByRef position As VectorMath.DVector3, ByRef distance As Double, Optional ByVal Ignore As Integer = 0)

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1988) Then

            ' position is built from a zero base and the direction, and origin is added to it only
            ' when distances are measured.
            position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLKMJGNNGJCDJCENIIPNAIHBKDJNNAHPKIAK(New VectorMath.DVector3(0, 0, 0), 0, direction, 1.0F)

            Dim dist As Double
            ' The flag records whether any body has qualified yet. If every body is skipped, the distance
            ' returned is 0.
            Dim mindist As Double = 0
            Dim found As Boolean = False
            Dim i As Integer
            ' Ignore defaults to 0 and indices start at 1, so by default no body is skipped; And
            ' evaluates both operands, so the flag check also runs for the ignored index.
            For i = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(i) And Not Ignore = i Then
                    ' Centre distance minus the body's own field: a centre distance of 5 and a
                    ' field of 2 gives 3. The result is negative when the field exceeds the centre
                    ' distance.
                    dist = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(position + orgin, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).Position) - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                    If Not found Then
                        mindist = dist
                        found = True
                    Else
                        If dist < mindist Then
                            mindist = dist
                        End If
                    End If
                End If
            Next

            ' Ends up holding the smallest adjusted distance over the qualifying bodies.
            distance = mindist

        End If

    End Sub

End Class
End Namespace
