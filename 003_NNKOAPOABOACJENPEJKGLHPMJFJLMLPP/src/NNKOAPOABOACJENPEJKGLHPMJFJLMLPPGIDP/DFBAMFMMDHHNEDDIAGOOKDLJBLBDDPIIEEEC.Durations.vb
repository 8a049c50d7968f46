' Turns a length of time in seconds into text, and provides small numeric and random helpers. Each
' duration formatter picks a band by testing seconds against 60, 3600 and two module constants in
' rising order. It then divides by that band's unit and joins the number with text fetched by
' numeric index. WrapAngle and WrapUnit fold values into a fixed range, and MatchAngle and
' MatchUnit wrap the target with them before shifting the current value by whole periods. The
' random helpers draw from the shared Rnd generator by rejection sampling, and the structures at
' the end only hold fields.
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CPFGBKAANCKMBBJDHAGMEOMCCLJDIACKGCJM
Imports System.Math
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ''' <summary>
    ''' 86400 × 365.25 = 31,557,600 seconds. The year band starts at this value and divides by it.
    ''' </summary>
    ' (also declared in .TimeParsing.vb) Public Const CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD As Double = CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL * 365.25

    Public Function FormatDuration( _
            ByVal seconds As Double, _
            Optional ByVal uncertainty As Double = 0) As String

        ' Only exactly zero takes the single-value path. Any other uncertainty, negative included,
        ' goes to the branch that divides it by the same unit as seconds.
        If uncertainty = 0 Then
            'single value
            Select Case seconds
                ' The bands are tested in rising order and the first match wins, so negative
                ' durations land here and stay in seconds. The second lookup is skipped only when
                ' seconds equals the band's unit exactly, which is 1 in this band.
                Case Is < 60 : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48728) & If(seconds = 1, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48746))
                ' Example: 90 fails the test above and passes this one, so 1.5 is handed to the
                ' formatter with 3. Exactly 60 yields 1 and drops the trailing lookup.
                Case Is < 3600 : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / 60, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48752) & If(seconds = 60, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48770))
                Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / 3600, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48776) & If(seconds = 3600, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48790))
                ' Between the two module constants the value is divided by
                ' CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL. The trailing text is dropped only when
                ' seconds equals that constant exactly.
                Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48796) & If(seconds = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48808))
                ' Catches everything at or above CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, and also
                ' NaN, since every Is < comparison with NaN is false.
                Case Else : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, 3) _
                    & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48814) & If(seconds = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48828))
            End Select
        Else
            Select Case seconds
                ' The band is still chosen from seconds alone. With seconds 30 and uncertainty
                ' 120, the uncertainty is passed as 120 in seconds rather than moving the output
                ' to minutes.
                Case Is < 60 : Return (IKIGJAIJPPOAGPBFFBCLGKDJDNLOLHJBOOCF(seconds, uncertainty, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48622) & If(seconds = 1, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48640)))
                Case Is < 3600 : Return (IKIGJAIJPPOAGPBFFBCLGKDJDNLOLHJBOOCF(seconds / 60, uncertainty / 60, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48646) & If(seconds = 60, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48664)))
                Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL : Return (IKIGJAIJPPOAGPBFFBCLGKDJDNLOLHJBOOCF(seconds / 3600, uncertainty / 3600, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48670) & If(seconds = 3600, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48684)))
                Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD : Return (IKIGJAIJPPOAGPBFFBCLGKDJDNLOLHJBOOCF(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, uncertainty / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48690) & If(seconds = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48702)))
                Case Else : Return (IKIGJAIJPPOAGPBFFBCLGKDJDNLOLHJBOOCF(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, uncertainty / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48708) & If(seconds = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48722)))
            End Select
        End If

    End Function

    ''' <summary>
    ''' Uses the same bands and the same exact-unit test as FormatDuration without uncertainty. It
    ''' passes 0 instead of 3 to the formatter and uses its own lookup indices.
    ''' </summary>
    Public Function FormatDurationWhole( _
            ByVal seconds As Double) As String

        Select Case seconds
            Case Is < 60 : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds, 0) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48834) & If(seconds = 1, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48852))
            Case Is < 3600 : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / 60, 0) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48858) & If(seconds = 60, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48876))
            Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / 3600, 0) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48882) & If(seconds = 3600, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48896))
            Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, 0) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48902) & If(seconds = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48914))
            Case Else : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, 0) _
                & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48920) & If(seconds = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48934))
        End Select
    End Function

    ''' <summary>
    ''' Makes one lookup per band and has no exact-unit test, so the suffix text never varies with
    ''' the value.
    ''' </summary>
    Public Function FormatDurationShort( _
            ByVal seconds As Double) As String

        Select Case seconds
            Case Is < 60 : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48940)
            Case Is < 3600 : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / 60, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48948)
            Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / 3600, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48956)
            Case Is < NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFBPIAGBPKAPJNFPKLLMMEMODNMGCGJMLBDL, 3) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48964)
            Case Else : Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(seconds / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CNJPCOKECGEHJEDMJHHINEKOHOBCFLLJLLPD, 3) _
                & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(48972)
        End Select
    End Function

    ''' <summary>
    ''' Returns a point uniformly distributed in the unit ball. Candidates are drawn in the cube
    ''' from -1 to just under 1 on each axis, and any with squared length above 1 is rejected.
    ''' </summary>
    Public Function RandomPointInSphere() As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
        Dim LenSqr As Single
        Dim tempX, tempY, tempZ As Single

        ' The ball fills about 52% of the cube (4π/3 over 8), so on average roughly 1.9 draws are
        ' needed. The loop has no cap on retries.
        Do
            tempX = (Rnd() * 2 - 1)
            tempY = (Rnd() * 2 - 1)
            tempZ = (Rnd() * 2 - 1)
            ' Comparing the squared length avoids a square root. Points exactly on the surface
            ' (LenSqr = 1) are kept.
            LenSqr = tempX * tempX + tempY * tempY + tempZ * tempZ
        Loop While LenSqr > 1.0

        ' The three fields are filled in draw order with tempX, tempY and tempZ.
        Dim result As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
        result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = tempX
        result.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = tempY
        result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = tempZ
        Return result
    End Function

    ''' <summary>
    ''' Folds an angle in degrees into the half-open range [-180, 180) by adding or subtracting 360
    ''' per pass. Example: 540 becomes 180 on the first pass, which is still outside the range, then
    ''' -180 on the second pass, which is returned.
    ''' </summary>
    Public Function WrapAngle(ByVal Angle As Double) As Double
        While True
            If Angle >= 180 Then Angle -= 360.0
            If Angle < -180 Then Angle += 360.0
            ' 180 itself is outside the range, so it always maps to -180. Each pass moves the
            ' value by at most 360, so the number of passes grows with the size of the input.
            If Angle >= -180 AndAlso Angle < 180 Then Exit While
        End While
        Return Angle
    End Function

    ''' <summary>
    ''' Wraps target in place, then moves current by whole turns until it lies within 180 of target,
    ''' so a step from current toward target goes the short way round. Current itself is not wrapped
    ''' and may end outside [-180, 180).
    ''' </summary>
    Public Sub MatchAngle(ByRef current As Double, ByRef target As Double)
        target = WrapAngle(target)
        While True
            ' Example: current 170 and target -170 differ by 340, so current becomes -190, which
            ' is 20 below target, and the loop exits.
            If (current - target) > 180 Then current -= 360.0
            If (target - current) > 180 Then current += 360.0
            If (Abs(current - target) <= 180) Then Exit While
        End While
    End Sub

    ''' <summary>
    ''' Folds a value into [0, 1) in the same way WrapAngle folds angles, with a period of 1.
    ''' Example: 2.25 goes to 1.25 then 0.25, and -0.25 becomes 0.75.
    ''' </summary>
    Public Function WrapUnit(ByVal value As Double) As Double
        ' NaN fails both range tests, so it is mapped to 0 before the loop.
        If Double.IsNaN(value) Then Return 0
        While True
            If value >= 1 Then value -= 1
            If value < 0 Then value += 1
            If value >= 0 AndAlso value < 1 Then Exit While
        End While
        Return value
    End Function

    ''' <summary>
    ''' Works like MatchAngle with a period of 1. Target is wrapped into [0, 1), and current moves
    ''' by whole units until it is within 0.5 of it.
    ''' </summary>
    Public Sub MatchUnit(ByRef current As Double, ByRef target As Double)
        target = WrapUnit(target)
        While True
            ' Example: current 0.9 and target 0.1 differ by 0.8, so current becomes -0.1, which
            ' lies 0.2 from target.
            If (current - target) > 0.5 Then current -= 1
            If (target - current) > 0.5 Then current += 1
            If (Abs(current - target) <= 0.5) Then Exit While
        End While
    End Sub

    ''' <summary>
    ''' Copies the first two fields of a RandomPointInCircle result into the two ByRef arguments.
    ''' The third field, always 0 there, is dropped.
    ''' </summary>
    Public Sub RandomPointInCircleXY(ByRef x As Single, ByRef y As Single)
        Dim rv As VectorMath.DVector3 = RandomPointInCircle()
        x = rv.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
        y = rv.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
    End Sub

    ''' <summary>
    ''' Clamps the cosine to [-1, 1], then returns a value drawn uniformly from -sin to just under
    ''' +sin of that angle. Example: 0.6 gives rsinAngle 0.8 and a result in [-0.8, 0.8).
    ''' </summary>
    Public Function RndFromCosAngle(ByVal CosAngle As Single) As Single
        If (CosAngle >= 1.0) Then CosAngle = 1.0
        If (CosAngle <= -1.0) Then CosAngle = -1.0
        ' The clamp keeps the argument of Sqrt from going negative. At ±1, rsinAngle is 0 and the
        ' result is 0.
        Dim rsinAngle As Single = Sqrt(1.0F - CosAngle * CosAngle)
        Dim tempZ As Single
        Dim LenSqr As Single
        ' Because tempZ stays within rsinAngle, CosAngle² + tempZ² is at most 1 up to rounding, so
        ' this loop normally ends after one draw.
        Do
            tempZ = (Rnd() * rsinAngle * 2 - rsinAngle)
            LenSqr = CosAngle * CosAngle + tempZ * tempZ
        Loop While LenSqr > 1.0

        Return tempZ
    End Function
    ''' <summary>
    ''' Draws points in the square and keeps those inside the unit disc, about 78.5% of draws (π/4),
    ''' in the same way RandomPointInSphere works in three dimensions.
    ''' </summary>
    Public Function RandomPointInCircle() As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
        Dim LenSqr As Single
        Dim tempX, tempY As Single

        Do
            tempX = (Rnd() * 2 - 1)
            tempY = (Rnd() * 2 - 1)
            LenSqr = tempX * tempX + tempY * tempY
        Loop While LenSqr > 1.0

        Dim result As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
        result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = tempX
        result.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = tempY
        ' The third field is set explicitly to 0, so every returned point lies in the plane of the
        ' first two fields.
        result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = 0
        Return result
    End Function

    ''' <summary>
    ''' Blocks the calling thread for the whole wait.
    ''' </summary>
    Public Sub WaitSeconds(ByVal seconds As Single)
        ' CInt rounds to the nearest whole millisecond, so 1.5 s gives 1500 ms. A result of -1
        ' waits indefinitely, other negatives make Thread.Sleep throw, and more than about
        ' 2,147,483 s overflows CInt.
        System.Threading.Thread.Sleep(CInt(seconds * 1000))
    End Sub

    ''' <summary>
    ''' Holds a numeric setting with its default and bounds. Nothing here clamps Value to the range
    ''' from MinValue to MaxValue.
    ''' </summary>
    Public Structure SettingRange
        Public DefaultValue As Double
        Public Value As Double
        Public MinValue As Double
        Public MaxValue As Double
        Public Name As String
        Public Description As String
        Public Enabled As Boolean
        Public Kind As CPFGBKAANCKMBBJDHAGMEOMCCLJDIACKGCJM

        ''' <summary>
        ''' Arguments come value first, then default, unlike the field order. Description, Enabled
        ''' and Kind are not set, so they keep Nothing, False and the default of their type.
        ''' </summary>
        Public Sub New(ByVal newValue As Double, ByVal newDefault As Double, ByVal newMin As Double, ByVal newMax As Double, Optional ByVal newName As String = "")
            DefaultValue = newDefault
            Value = newValue
            MinValue = newMin
            MaxValue = newMax
            Name = newName
        End Sub
    End Structure

    ''' <summary>
    ''' A plain container with no behavior. In a default instance IsSet is False and Label is
    ''' Nothing.
    ''' </summary>
    Public Structure ParameterSet
        Public Param1 As Double
        Public Param2 As Double
        Public Param3 As Double
        Public Param4 As Double
        Public Param5 As Double
        Public Param6 As Double
        Public Param7 As Double
        Public Param8 As Double
        Public Param9 As Double
        Public Param10 As Double
        Public Param11 As Double
        Public IsSet As Boolean
        Public Param12 As Double
        Public Param13 As Double
        Public Index As Integer
        Public Label As String
    End Structure

    ''' <summary>
    ''' A result holder only. Found is False in a default instance, and nothing here ties the other
    ''' fields to it.
    ''' </summary>
    Public Structure IntersectionInfo
        Public Found As Boolean
        Public PointA As VectorMath.DVector3
        Public PointB As VectorMath.DVector3
        Public Index As Integer
        Public ValueA As Double
        Public ValueB As Double
    End Structure

    ''' <summary>
    ''' Pairs two vectors and has no behavior of its own.
    ''' </summary>
    Public Structure VectorPair
        Public Origin As VectorMath.DVector3
        Public Value As VectorMath.DVector3
    End Structure

End Module
End Namespace
