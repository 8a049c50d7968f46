' Splits a body into thirteen pieces (a central core plus twelve surrounding points), doing so
' recursively with falling probability, and computes a velocity that sets one body moving around
' another. The split keeps the original body as the core and takes new indices for the other
' twelve pieces. Each piece gets a thirteenth of the mass and an outward velocity, and each piece
' is then split again by a self-call. The velocity code derives a speed from the source's gravity
' at the given distance. It turns that speed perpendicular to the line between the bodies in the
' plane of the first two components and adds the source's velocity. The overloads narrow from body
' indices down to raw position, velocity and mass, and each first checks an index against the
' shared list.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN



        ''' <summary>
        ''' depth counts the self-calls: 1 is the outer call and always splits, deeper calls split
        ''' with falling chance, and each self-call passes depth + 1, so every chain of calls stops
        ''' by depth 5. A negative speed makes the call store one value and return without changing
        ''' any body.
        ''' </summary>
        Public Sub DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI(ByVal bodyIndex As Integer, ByVal pieceCount As Integer, ByVal speed As Double, Optional ByVal depth As Integer = 1)
            ' Nothing at all happens unless the check on 1992 returns True.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1992) = True Then
                Select Case depth
                    Case 2
                        ' Rnd() is in [0, 1), so depth 2 carries on with chance pieceCount/169;
                        ' with pieceCount 13 that is 1 in 13. Depths 3 and 4 divide by 2197 and
                        ' 28561, and a pieceCount at or above the divisor makes the split certain.
                        ' Other depths, including 1, pass straight through.
                        If Rnd() > pieceCount / 13 ^ 2 Then Exit Sub
                    Case 3
                        If Rnd() > pieceCount / 13 ^ 3 Then Exit Sub
                    Case 4
                        If Rnd() > pieceCount / 13 ^ 4 Then Exit Sub
                    Case 5
                        ' This hard stop caps how deep the self-calls below can go.
                        Exit Sub
                End Select
                Dim offset As VectorMath.DVector3
                Dim distance As Double
                Dim piece As Integer
                Dim newRadius As Double
                Dim target As Integer
                Dim layers As Integer = 13
                If depth = -1 Then layers = 13
                Dim pieceIndices() As Integer
                ReDim pieceIndices(pieceCount)
                Select Case layers
                    Case 12
                        Dim maxRadius As Double = 0.34 * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                        Dim totalMass As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Mass
                        Dim radius As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                        Dim attempts As Integer = 0
                        For piece = 1 To pieceCount
                            attempts = 0
                            Do
                                OOIPEPOEAJNIKPKNJDLDCPCHJANDBIJEEKKI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position, radius, offset, distance, bodyIndex)
                                attempts = attempts + 1
                                If attempts > 500 Then
                                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(126998), True) : Exit Sub
                                End If
                            Loop Until distance > 0
                            If distance > radius / 6 Then distance = radius / 6
                            newRadius = maxRadius * Rnd()
                            If newRadius > distance Then newRadius = distance
                            newRadius = distance
                            If piece = 1 Then
                                target = bodyIndex
                                offset = VectorMath.DVector3.DPKKPGEEHPPDEPNDCHLGILAHPEPFENEEDGMD()
                            Else
                                target = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.KCBDKNDMLOHEADPMHMCJEKOBFIGEDICGDALA = 0
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.LKHMJCEJJNIIPJIFNKJPABPBFNADMFENHAGL = True
                            End If
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = newRadius
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Mass = totalMass / pieceCount
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).IGOJDGFLHANLOHHLOOEPIBNPMOKEJIOMLHLE()
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).PEFECGNKDAOBLFMLBDBCGIKLCANGNDJCAFGI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEFECGNKDAOBLFMLBDBCGIKLCANGNDJCAFGI
                            If piece <> 1 Then
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position + offset
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Velocity + offset.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN() * speed
                                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).NGEICOLOMAGFGECLGNFABAMJFMKMMJDAPIGA(Nothing)
                                piece = piece
                            End If
                        Next
                        Exit Sub
                    Case 13 ' let's do a 13-point spherical projection!
                    Case Else 'do nothing!
                        Exit Sub
                End Select
                ' layers is 13 here, so execution continues into the 13-point split. Mass is
                ' shared evenly among the core and twelve shell pieces, so the total is kept. It
                ' is read once here, before the core's own mass is overwritten at point 1.
                Dim pieceMass As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Mass / layers
                ' Each shell offset below has length about 0.655 of the original radius (for point
                ' 2, sqrt(0.3060 + 0.0623 + 0.0617) ≈ 0.656). 0.31 + 0.34 = 0.65 is just under
                ' that, so the core's and each shell piece's radii sum to slightly less than their
                ' centre distance.
                Dim coreRadius As Double = 0.31 * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                Dim shellRadius As Double = 0.34 * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                ' point counts down from 13, so the twelve new pieces are placed first and point
                ' 1, which rewrites the original body, comes last.
                Dim point As Integer = 13
                While True
                    Dim spacing As Double = 2.01 * shellRadius
                    ' scale is reread from the original body on every pass. Because that body's
                    ' radius changes only at point 1, the last pass, every shell offset uses the
                    ' unshrunk radius.
                    Dim scale As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                    Select Case point
                        Case 1
                            ' Point 1 is the centre, so the core keeps the body's position.
                            offset = New VectorMath.DVector3(scale * 0, scale * 0, scale * 0)
                        Case 2
                            offset = New VectorMath.DVector3(scale * -0.553212909403186, _
                                scale * -0.249643213123448, scale * 0.248350290531705)
                        Case 3
                            offset = New VectorMath.DVector3(scale * 0.549734627103204, _
                                scale * -0.104253522948028, scale * 0.344577422378608)
                        Case 4
                            offset = New VectorMath.DVector3(scale * 0.254773611171139, _
                                scale * 0.518962547530894, scale * 0.316679825380887)
                        Case 5
                            offset = New VectorMath.DVector3(scale * 0.0562585171242562, _
                                scale * -0.00245397268425446, scale * -0.652728668840263)
                        Case 6
                            offset = New VectorMath.DVector3(scale * -0.25402142267819, _
                                scale * -0.516187727788469, scale * -0.313902313295984)
                        Case 7
                            offset = New VectorMath.DVector3(scale * -0.0519173739096584, _
                                scale * 0.581062668806695, scale * -0.299335915167871)
                        Case 8
                            offset = New VectorMath.DVector3(scale * 0.427985158548373, _
                                scale * -0.425738886710721, scale * -0.253467638537187)
                        Case 9
                            offset = New VectorMath.DVector3(scale * 0.0511492536825613, _
                                scale * -0.581213801728745, scale * 0.302230872922379)
                        Case 10
                            offset = New VectorMath.DVector3(scale * -0.549589577857747, _
                                scale * 0.106379022782513, scale * -0.341552508699688)
                        Case 11
                            offset = New VectorMath.DVector3(scale * -0.428173454840453, _
                                scale * 0.42965162717579, scale * 0.257823567968638)
                        Case 12
                            offset = New VectorMath.DVector3(scale * 0.55215064369312, _
                                scale * 0.253122164269896, scale * -0.245312700799367)
                        Case 13
                            offset = New VectorMath.DVector3(scale * -0.0569399623869067, _
                                scale * 0.0054294939364741, scale * 0.654266610613783)
                    End Select
                    ' With a negative speed the first pass, point 13, stores into the shared field
                    ' a value computed from the body's mass and a quantity taken from the point-13
                    ' offset, then leaves. No piece is created and the body is unchanged.
                    If speed < 0 Then
                        If point = 1 Then
                            point = 2
                            Continue While
                        Else
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.AAIIHLOGOCGJMOCFKPLJJJJJJKAPAJGPHADJ = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEGJEBJDHJCBDIFOBFAICAGGJNOELDLIJNPF(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Mass, offset.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
                            Exit Sub
                        End If
                    Else
                        ' Point 1 reuses the original index as the core and shrinks it to
                        ' coreRadius. Every other point takes a fresh index from the shared body
                        ' list and gets shellRadius.
                        If point = 1 Then
                            target = bodyIndex
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = coreRadius
                        Else
                            target = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.GEIDFNFPFGGBKILKFGKEIPFMKAJLCAMOJCKJ()
                            ' These two shared fields are reset each time a new index is taken,
                            ' before that piece is filled in.
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.KCBDKNDMLOHEADPMHMCJEKOBFIGEDICGDALA = 0
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LNNIEHEGJOIGEGNAMINDFJMPLAAAAKDIIOPC.LKHMJCEJJNIIPJIFNKJPABPBFNADMFENHAGL = True
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = shellRadius
                        End If
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Mass = pieceMass
                        ' This call comes right after the new mass is set and before the position
                        ' is moved.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).IGOJDGFLHANLOHHLOOEPIBNPMOKEJIOMLHLE()
                        ' For point 1 the offset is zero, so the core stays exactly where the body
                        ' was.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position + offset
                        ' Every piece inherits this property from the original body.
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).PEFECGNKDAOBLFMLBDBCGIKLCANGNDJCAFGI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).PEFECGNKDAOBLFMLBDBCGIKLCANGNDJCAFGI
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(127052), offset.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN(), 1, 1)
                        ' The core keeps the original velocity. Each shell piece adds speed times
                        ' the normalised form of its offset, so with speed 0 all pieces move
                        ' together and a larger speed spreads them faster.
                        If point = 1 Then
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Velocity
                        Else
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).Velocity = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Velocity + offset.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN() * speed
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(target).NGEICOLOMAGFGECLGNFABAMJFMKMMJDAPIGA(Nothing)
                        End If
                        'note that this line is also called from within this sub - it's only an iteration. watch for program runge crashes/bugs!
                        DPGEFDPNOOJAHFCIKEOKPEPBIANIABCFCMEI(target, pieceCount, speed, depth + 1)
                    End If
                    ' The self-call just above runs on each piece with depth + 1 as soon as that
                    ' piece is placed. That includes the core at point 1, which may split again
                    ' with its new mass and radius. The loop ends after point 1.
                    point -= 1
                    If point < 1 Then Exit While
                End While
            End If
        End Sub

        ''' <summary>
        ''' Looks up the source body by index and forwards its position, velocity and mass. If the
        ''' index fails the check, the function ends without a return value and the caller gets the
        ''' type's default.
        ''' </summary>
        Public Function AMPGBCHLGAKODPNGLOKOALKIPNMPAGJDDKOA(ByVal position As VectorMath.DVector3, ByVal bodyIndex As Integer) As VectorMath.DVector3
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex) = True Then
                Return AMPGBCHLGAKODPNGLOKOALKIPNMPAGJDDKOA(position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Velocity, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Mass)
            End If
        End Function

        ''' <summary>
        ''' Returns a velocity for a body at position that is perpendicular to the line from the
        ''' source, in the plane of the first two components, plus the source's own velocity. Traced
        ''' below, the speed comes out as nearly sqrt(a·r), where a is the source's acceleration at
        ''' distance r.
        ''' </summary>
        Public Function AMPGBCHLGAKODPNGLOKOALKIPNMPAGJDDKOA(ByVal position As VectorMath.DVector3, ByVal sourcePosition As VectorMath.DVector3, ByVal sourceVelocity As VectorMath.DVector3, ByVal sourceMass As Double) As VectorMath.DVector3
            Dim distance, accel, multiplier, travel As Double
            Dim result As VectorMath.DVector3
            Dim timeStep As Double
            Dim direction As VectorMath.DVector3
            Dim clamped As Boolean
            Dim minAccel, speed, chord As Double
            Dim difference As VectorMath.DVector3
            Dim outOfReach As Boolean
            ' The whole computation is skipped when the check on 1996 returns True.
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1996) Then
                distance = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(position, sourcePosition)
                difference = position - sourcePosition
                direction = difference.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
                multiplier = 2.0E+17
                multiplier = distance / 10000
                ' multiplier ends at 2 after these three assignments.
                multiplier = 2
                timeStep = distance / 10000
                ' G is the shared value on the shared object. Example: G 1, mass 10000 and
                ' distance 100 give accel 1.
                accel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * (sourceMass / (distance ^ 2)) 'a = GM/r^2
                If accel > 0 Then
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KCBOIDFEPPKFKNPJMMCHFKPBOFHELJIOPEBB = True Then
                        ' When the shared flag is on and accel is below 1.2e-10, accel becomes
                        ' sqrt(G·M·1.2e-10)/r, which falls off as 1/r instead of 1/r². Both
                        ' branches of the next line assign that value.
                        If accel < 0.00000000012 Then
                            clamped = True
                            minAccel = Math.Sqrt((DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG * sourceMass * 0.00000000012)) / distance
                            If minAccel > accel Then accel = minAccel Else accel = minAccel
                        End If
                    End If
                    ' timeStep is chosen so that accel·timeStep equals distance/500 for any accel.
                    ' In the example, timeStep = 100/(500·1) = 0.2 and travel = 0.2.
                    timeStep = distance / (500 * accel)
                    travel = accel * timeStep
                    If travel > distance Then
                    End If
                    ' The doubling happens after travel and timeStep are fixed, so it does not
                    ' reach the speed taken below.
                    accel *= multiplier
                    chord = Math.Sqrt(distance ^ 2 - (distance - accel) ^ 2)
                Else
                    ' accel is zero or negative here, for example with zero mass or zero G, and
                    ' the speed becomes 0.
                    outOfReach = True
                End If
            End If
            If outOfReach Then
                speed = 0
            Else
                Dim travelChord, accelChord, chordRate As Double
                ' Because travel is distance/500, travelChord is distance·sqrt(1 − 0.998²) ≈
                ' 0.0632·distance. In the example, sqrt(10000 − 99.8²) ≈ 6.321.
                travelChord = Math.Sqrt(distance ^ 2 - (distance - travel) ^ 2)
                accelChord = Math.Sqrt(Math.Pow(distance, 2) - Math.Pow(distance - accel, 2))
                chordRate = travelChord / timeStep
                speed = accelChord / multiplier
                ' speed = travelChord/sqrt(2·timeStep) ≈ 0.9995·sqrt(a·r). In the example,
                ' 6.321/0.2 = 31.61, and times sqrt(0.1) that gives 9.995 against sqrt(100) = 10.
                ' With a = GM/r² this is sqrt(GM/r). With the floor above it is
                ' (G·M·1.2e-10)^(1/4), the same at every distance.
                speed = chordRate * Math.Sqrt((timeStep / 2))
            End If
            ' A zero speed is reported as a looked-up text followed by G, except when G itself is
            ' 0.
            If speed = 0 Then
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG = 0 Then
                Else
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(127074) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG, Nothing)
                End If
            End If
            ' The first two components of direction are swapped as magnitudes and scaled by speed.
            ' The third is zeroed, so any separation along it is ignored and the result lies in
            ' the plane of the first two.
            result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = Math.Abs(direction.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
            result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = Math.Abs(direction.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
            result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM *= speed
            result.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = 0
            result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK *= speed
            ' The two sign checks turn (dx, dy) into (−dy, dx), a quarter turn in that plane. A
            ' body lying along +first from the source gets +second velocity, and one along +second
            ' gets −first. Equal coordinates leave the sign positive.
            If sourcePosition.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM > position.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
                result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = -result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
            End If
            If sourcePosition.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK < position.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK Then
                result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = -result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
            End If
            ' Adding the source's velocity makes the motion relative to a moving source.
            result = result + sourceVelocity
            Return result
        End Function


        ''' <summary>
        ''' Replaces the body's velocity with the value from the overload above, taken at its
        ''' current position. Nothing changes if bodyIndex fails the check.
        ''' </summary>
        Public Sub GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(ByVal bodyIndex As Integer, ByVal sourcePosition As VectorMath.DVector3, ByVal sourceVelocity As VectorMath.DVector3, ByVal sourceMass As Double)
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(bodyIndex) = True Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Velocity = AMPGBCHLGAKODPNGLOKOALKIPNMPAGJDDKOA(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(bodyIndex).Position, sourcePosition, sourceVelocity, sourceMass)
            End If
        End Sub

        ''' <summary>
        ''' Uses another listed body as the source. The source index is checked here and the body
        ''' index again inside the call, so both must pass for anything to change.
        ''' </summary>
        Public Sub GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(ByVal bodyIndex As Integer, ByVal sourceIndex As Integer)
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(sourceIndex) = True Then
                GLENLNKEPNHEFICECIBHIBDDOMBECJEFENOB(bodyIndex, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(sourceIndex).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(sourceIndex).Velocity, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(sourceIndex).Mass)
            End If
        End Sub

    End Class
End Namespace
