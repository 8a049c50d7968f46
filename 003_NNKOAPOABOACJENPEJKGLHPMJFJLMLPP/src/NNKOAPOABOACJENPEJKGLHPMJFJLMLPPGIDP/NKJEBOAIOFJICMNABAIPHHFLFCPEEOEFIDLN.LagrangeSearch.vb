' Places a point at one of five positions around a pair of bodies, then gives it a velocity, using
' the bodies' positions, velocities and masses. The method scales the distance between the bodies
' into a working range and picks a step floor from its size. For points 1 to 3 it then runs a
' coarse-to-fine search along the line through the bodies, minimising the absolute value returned
' by IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK. Points 4 and 5 are placed geometrically. Offsets are
' scaled back to real units before the position and velocity are built from the bodies' current
' state.
Imports System.Math

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN

    ''' <summary>
    ''' Fills el's position and velocity fields for the point chosen by nLimit (1 to 5). On a failed
    ''' check it sets bError to True and returns el unfilled. It never sets bError to False, so the
    ''' caller must reset it before the call. For nLimit outside 1 to 5, no case assigns el's
    ''' fields.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Function HKNIBGHFONHDINCIBKCBAMJBALDDBOLPGINI(ByVal nLimit As Integer, ByVal nMain As Integer, ByVal nSecondary As Integer, ByRef bError As Boolean) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB

        Dim el As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NFLJCJPNIMDPLAHKOOLLMGHBGHLIMDJPDCKB
        ' Search cursor. It holds the candidate distance being tested while the loop walks toward
        ' the residual minimum.
        Dim err_sma_temp As Double
        ' Separation in working units. After the scaling step it differs from the real distance by
        ' the factor ratio.
        Dim err_sma As Double
        ' Scale factor between working and real units. A value of 1.0 means no rescaling was
        ' applied.
        Dim ratio As Double

        ' Only the sep/move pair matching nLimit is filled. The others stay at zero, so
        ' multiplying them by ratio later has no effect.
        Dim sep1 As Double
        Dim move1 As Double
        Dim sep2 As Double
        Dim move2 As Double
        Dim sep3 As Double
        Dim move3 As Double
        Dim sep4 As Double
        Dim move4 As Double
        Dim sep5 As Double
        Dim move5 As Double

        ' When this call returns True, the whole search is skipped and the later steps build el
        ' from the offsets as they stand.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1868) Then
            sep3 = err_sma_temp
            move3 = err_sma_temp + err_sma
        Else

            ' Runs only when the secondary body outweighs the main one, and before any mass or
            ' position is read below.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Mass > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Mass Then
                MBAOEJBOCIIPBOBCHOJNLBBIDIBECHGFBAIF.OEOBFAACGMOCALICGLLHJEOGHNMBIIMFMNJI(nSecondary, nMain)
            End If

            ' A zero value of this field on the secondary body is treated as a failure.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).CMBAALBCAOALPGKMEIMKCGIIIHELPNAAPNDA = 0 Then
                bError = True
                Return el
            End If


            ' The real distance between the two bodies. It is the starting point of every offset
            ' computed below.
            Dim separation As Double = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position)

            Dim massMain As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Mass
            Dim massSecondary As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Mass
            Dim massLargest As Double = massMain

            Dim G_Constant As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.BOPCDJEKEFALLFOCIAONAMOGANJBPPBIHJBG

            Dim nMassL As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Mass
            Dim nMassR As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Mass

            err_sma = separation

            Dim incrData1 As Double = 1.0

            ' Coincident or invalid positions give no line to search along, so the call fails
            ' here.
            If err_sma <= 0.0 Then
                bError = True
                Return el
            End If

            ' Overwritten by the step-floor formula below, so this value is never used for
            ' searching.
            Dim err_sma_min As Double = 1000000000000.0
            Dim startOffset As Double = 1.0
            ratio = 1.0

            '//Adjust for larger systems in which increasing time results in neglible changes in separation and speed
            If err_sma > 1.0E+15 Then
                ratio = err_sma / 1.0E+13
                err_sma /= ratio
            ElseIf err_sma < 10.0 Then
                ratio = err_sma / 10000000.0
                err_sma /= ratio
            End If

            ' The Kepler two-body period for a circular orbit of radius err_sma about the combined
            ' mass. It is computed from the scaled separation and the unscaled masses, and is
            ' passed to the residual function.
            Dim long_period As Double = 2 * PI * System.Math.Sqrt((System.Math.Pow(err_sma, 3.0)) / (G_Constant * (nMassL + nMassR)))

            If err_sma > 1.0E+15 Then
                bError = True
                Return el
            End If

            '//Initial increment for simulation data calculations (smallest error magnitude watched for - any
            '//additional accuracy simulates only for time and cpu)
            If err_sma > 100000000000000.0 Then
                incrData1 = 0.1
            Else
                If err_sma > 10000000000000.0 Then
                    incrData1 = 0.01
                Else
                    If err_sma > 1000000000000.0 Then
                        incrData1 = 0.001
                    Else
                        If err_sma > 100000000000.0 Then
                            incrData1 = 0.0001
                        Else
                            If err_sma > 10000000000.0 Then
                                incrData1 = 0.00001
                            Else
                                If err_sma > 1000000000.0 Then
                                    incrData1 = 0.000001
                                Else
                                    If err_sma > 100000000.0 Then
                                        incrData1 = 0.0000001
                                    Else
                                        If err_sma > 10000000.0 Then
                                            incrData1 = 0.00000001
                                        Else
                                            If err_sma > 1000000.0 Then
                                                incrData1 = 0.000000001
                                            Else
                                                If err_sma > 100000.0 Then
                                                    incrData1 = 0.0000000001
                                                Else
                                                    If err_sma > 10000.0 Then
                                                        incrData1 = 0.00000000001
                                                    Else
                                                        If err_sma > 1000.0 Then
                                                            incrData1 = 0.000000000001
                                                        Else
                                                            If err_sma > 100.0 Then
                                                                incrData1 = 0.0000000000001
                                                            Else
                                                                If err_sma > 10.0 Then
                                                                    incrData1 = 0.00000000000001
                                                                Else
                                                                    If err_sma > 1.0 Then
                                                                        incrData1 = 0.000000000000001
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Sets the initial search step 13 decades above the floor. With incrData1 = 1e-4, the
            ' first step is 1e9, and the loop divides it by 10 until it no longer exceeds 1e-4.
            err_sma_min = 10000000000000.0 * incrData1

            Dim err_sma_max As Double

            ' Only points 1 to 3 need a numeric search. Points 4 and 5 just take the separation as
            ' their offset.
            Select Case nLimit
                Case 1
                    err_sma_temp = startOffset
                    err_sma_max = err_sma_min
                    ' Each pass compares the residual at the cursor and one step ahead, then moves
                    ' forward. If the value ahead is worse, it backs up so the cursor lands one
                    ' step behind where it began, and shrinks the step tenfold. This steps past a
                    ' minimum and closes in from below.
                    While err_sma_max > incrData1
                        Dim err_mass_ratio_cur As Double = IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK(1, err_sma_temp, nMassL, nMassR, err_sma, long_period)
                        Dim err_mass_ratio_next As Double = IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK(1, err_sma_temp + err_sma_max, nMassL, nMassR, err_sma, long_period)
                        err_sma_temp += err_sma_max
                        If Abs(err_mass_ratio_cur) < Abs(err_mass_ratio_next) Then
                            err_sma_temp -= 2.0 * err_sma_max
                            err_sma_max /= 10.0
                        End If
                    End While
                    ' The cursor is the point's distance from the main body, so move1 is the
                    ' remaining distance measured back from the secondary.
                    move1 = err_sma - err_sma_temp
                    sep1 = err_sma_temp
                Case 2
                    ' The search starts just beyond the secondary, one unit past the separation,
                    ' and moves outward.
                    err_sma_temp = err_sma + startOffset
                    err_sma_max = err_sma_min
                    While err_sma_max > incrData1
                        Dim err_mass_ratio_cur As Double = IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK(2, err_sma_temp, nMassL, nMassR, err_sma, long_period)
                        Dim err_mass_ratio_next As Double = IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK(2, err_sma_temp + err_sma_max, nMassL, nMassR, err_sma, long_period)
                        err_sma_temp += err_sma_max
                        ' Also refines when both residuals are exactly zero, so a flat zero region
                        ' does not let the cursor run ahead at full step.
                        If Abs(err_mass_ratio_cur) < Abs(err_mass_ratio_next) Or (err_mass_ratio_cur = 0.0 And err_mass_ratio_next = 0.0) Then
                            err_sma_temp -= 2.0 * err_sma_max
                            err_sma_max /= 10.0
                        End If
                    End While
                    ' move2 is how far beyond the secondary the point lies. sep2 is its distance
                    ' from the main body.
                    move2 = err_sma_temp - err_sma
                    sep2 = err_sma_temp
                Case 3
                    err_sma_max = err_sma_min
                    ' Starts next to the main body. The result is later applied on the side away
                    ' from the secondary.
                    err_sma_temp = startOffset
                    While err_sma_max > incrData1
                        Dim err_mass_ratio_cur As Double = IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK(3, err_sma_temp, nMassL, nMassR, err_sma, long_period)
                        Dim err_mass_ratio_next As Double = IGAMJKCAFCOJKLOEMPMJJMJJEGNIOKDKFAMK(3, err_sma_temp + err_sma_max, nMassL, nMassR, err_sma, long_period)
                        err_sma_temp += err_sma_max
                        If Abs(err_mass_ratio_cur) < Abs(err_mass_ratio_next) Or (err_mass_ratio_cur = 0.0 And err_mass_ratio_next = 0.0) Then
                            err_sma_temp -= 2.0 * err_sma_max
                            err_sma_max /= 10.0
                        End If
                    End While
                    sep3 = err_sma_temp
                    move3 = err_sma_temp + err_sma
                Case 4
                    ' Points 4 and 5 sit at the separation distance itself, so there is nothing to
                    ' search.
                    move4 = err_sma
                    sep4 = err_sma
                Case 5
                    move5 = err_sma
                    sep5 = err_sma
            End Select

        End If

        ' Converts the working-unit offsets back to real units. This is needed because the
        ' position formulas below add them to the bodies' real positions.
        If ratio <> 1.0 Then
            err_sma *= ratio
            move3 *= ratio
            sep3 *= ratio
            move2 *= ratio
            sep2 *= ratio
            move1 *= ratio
            sep1 *= ratio
            move4 *= ratio
            sep4 *= ratio
            move5 *= ratio
            sep5 *= ratio
        End If

        Select Case nLimit
            Case 1
                ' Offsets from the secondary toward the main body by move1, which puts the point
                ' between the two.
                el.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position + _
                          (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(move1)

            Case 2
                ' Offsets from the secondary in the direction away from the main body by move2.
                el.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position + _
                          (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(move2)

            Case 3
                ' Steps from the main body by sep3, away from the secondary, so the point lies on
                ' the far side of the main body.
                el.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position - _
                          (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(sep3)

            Case 4
                ' Pushes a point sqrt(3)·err_sma from the secondary along the relative velocity,
                ' then places the result err_sma from the main body toward it. If that velocity is
                ' perpendicular to the separation, the resulting direction makes 60° with the
                ' main-to-secondary line (tan 60° = sqrt 3), leading the secondary.
                Dim vecDistNew As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position + _
                                            (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Math.Sqrt(3) * err_sma)
                el.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position + _
                          (vecDistNew - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(err_sma)
            Case 5
                ' Same construction as point 4 with the velocity direction reversed, so the point
                ' trails the secondary instead of leading it.
                Dim vecDistNew As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position - _
                                            (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Math.Sqrt(3) * err_sma)
                el.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position + _
                          (vecDistNew - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(err_sma)
        End Select

        ' The point's real distance from the main body. The speed below is scaled with it.
        Dim magR As Double = VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(el.BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position)

        ' Divides the circumference 2π·err_sma by the scalar the EDIM… call gives for the relative
        ' velocity. A zero relative velocity makes this +Infinity, which then yields a speed of
        ' zero rather than an exception.
        Dim orbitTime As Double = 2 * PI * err_sma / (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()

        ' Equals the square root of the constant, times magR, divided by orbitTime. For a fixed
        ' orbitTime the speed grows linearly with the point's distance from the main body:
        ' doubling magR doubles the speed.
        Dim magVrelation As Double = Math.Sqrt(39.47841760435743 * magR ^ 2 / orbitTime ^ 2)

        Dim vecBase As VectorMath.DVector3

        Select Case nLimit
            Case 1
                ' Points 1 and 2 move parallel to the secondary's relative velocity. The main
                ' body's velocity is added back to return to the original frame.
                vecBase = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity
                el.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = vecBase.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(magVrelation) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity

            Case 2
                vecBase = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity
                el.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = vecBase.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(magVrelation) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity

            Case 3
                vecBase = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity
                ' The negated speed reverses the direction, because the point lies on the opposite
                ' side of the main body from the secondary.
                el.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = vecBase.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(-magVrelation) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity

            Case 4
                ' vecVelNew is the same position-space construction used above to place point 4.
                Dim vecVelNew As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position + (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Math.Sqrt(3) * err_sma)
                ' The point err_sma/2 along the main-to-point line. When the three points form an
                ' equilateral triangle, this is the midpoint of that side, so the axis from the
                ' secondary to it is perpendicular to the side, giving the point a sideways
                ' velocity direction.
                Dim vecPosNew As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position + (vecVelNew - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(err_sma / 2.0)
                Dim vecAxis As VectorMath.DVector3 = vecPosNew - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position
                el.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = vecAxis.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(magVrelation) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity
            Case 5
                Dim vecVelNew As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position - (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Velocity - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Math.Sqrt(3) * err_sma)
                Dim vecPosNew As VectorMath.DVector3 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position + (vecVelNew - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(err_sma / 2)
                Dim vecAxis As VectorMath.DVector3 = vecPosNew - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nSecondary).Position
                ' Mirrors point 4, with the speed negated to match the reversed construction.
                el.GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = vecAxis.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(-magVrelation) + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(nMain).Velocity
        End Select

        ' Also reached for nLimit values outside 1 to 5, in which case el's fields were never
        ' assigned.
        Return el

    End Function

End Class
End Namespace
