' Holds numeric helpers for a 3D scene: range remapping, cubic easing, converting between a
' direction vector and yaw/pitch angles, growth and shrink factors scaled by frame time, and
' compact number formatting. Every time-dependent helper reads the shared FrameTimer field.
' AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG turns a per-step rate into a factor for the current frame,
' and the index stepping, growth/shrink and accumulating helpers all build on it.
' AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL clamps inputs and converts them into those rates.
' MPALAJFKKDGBLFKOKDIGFIFBJIPGMAPEMCOD (vector to angles) and JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN
' (angles and distance to point) are chained by KNFLJFAHLAGHJGBACPOEBGLIGNFAPFJJHGFP.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Math
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

    ''' <summary>
    ''' Timer read on every call for ElapsedGlobal and FrameCount by the rate, drift and accumulator
    ''' helpers below.
    ''' </summary>
    Public POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG As FrameTimer

    ''' <summary>
    ''' Clamps value to the source range, then maps it linearly onto the target range. Example: from
    ''' 0..10 to 0..100, value 5 returns 50 and value 15 clamps to 10 and returns 100. A zero-width
    ''' source range returns toMin.
    ''' </summary>
    Public Function AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(ByVal value As Double, ByVal fromMin As Double, ByVal fromMax As Double, ByVal toMin As Double, ByVal toMax As Double) As Double
        ' Reversed source bounds are passed to the helper before clamping and again afterwards, so
        ' clamping and the zero-width check use the bounds as that helper leaves them.
        If fromMin > fromMax Then
            MBAOEJBOCIIPBOBCHOJNLBBIDIBECHGFBAIF.OEOBFAACGMOCALICGLLHJEOGHNMBIIMFMNJI(fromMin, fromMax)

            If value > fromMax Then value = fromMax
            If value < fromMin Then value = fromMin

            If fromMin = fromMax Then Return toMin
            MBAOEJBOCIIPBOBCHOJNLBBIDIBECHGFBAIF.OEOBFAACGMOCALICGLLHJEOGHNMBIIMFMNJI(fromMin, fromMax)
        Else
            If value > fromMax Then value = fromMax
            If value < fromMin Then value = fromMin

            If fromMin = fromMax Then Return toMin
        End If

        ' Both branches compute toMin + t·(toMax − toMin), with t the clamped position in the
        ' source range. Example: -0.5 from -1..0 onto 0.92..1 gives t = 0.5 and 0.96.
        If toMax > toMin Then
            Return (value - fromMin) / (fromMax - fromMin) * (toMax - toMin) + toMin
        End If

        ' Descending target: t = 0.25 from 1 down to 0 gives 1 − 1·0.25 = 0.75.
        Return toMin - (toMin - toMax) * ((value - fromMin) / (fromMax - fromMin))
    End Function

    ''' <summary>
    ''' Feeds value through the chosen curve iterations times, each output becoming the next input,
    ''' so more passes sharpen the shape. Zero or negative iterations, and Linear, return value
    ''' unchanged.
    ''' </summary>
    Public Function CBIPAIMIEFJOOILNCMOCCHLCEIFDFOEJIBCI(ByVal value As Single, ByVal curve As ODPKBOPFBDOJCDKPNFONILEANHDOPCLDJJAM, ByVal iterations As Integer) As Single
        For i As Integer = 1 To iterations
            Select Case curve
                Case ODPKBOPFBDOJCDKPNFONILEANHDOPCLDJJAM.EaseOut
                    ' Control points 0, 0.8, 1, 1 rise early: 0.5 becomes 0.8 after one pass.
                    value = CSng(CGDEFBJDLKJJJIMCCBMGPDCCIHIHNAIHBCGL(value, 0, 0.8, 1, 1))
                Case ODPKBOPFBDOJCDKPNFONILEANHDOPCLDJJAM.EaseIn
                    ' Control points 0, 0, 0.8, 1 start slowly: 0.5 becomes 0.425 after one pass.
                    value = CSng(CGDEFBJDLKJJJIMCCBMGPDCCIHIHNAIHBCGL(value, 0, 0, 0.8, 1))
                Case ODPKBOPFBDOJCDKPNFONILEANHDOPCLDJJAM.Linear
                    value = value
            End Select
        Next
        Return value
    End Function

    ''' <summary>
    ''' TVMathLibrary.HermiteCurve -equivalent, but allows bouncy curves of chosen slope instead of just tangents.
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="p0">start value</param>
    ''' <param name="tan0">slope of start</param>
    ''' <param name="tan1">slope of end</param>
    ''' <param name="p1">end value</param>
    ''' <returns>value at x [0,1]</returns>
    ''' <remarks></remarks>
    Public Function CGDEFBJDLKJJJIMCCBMGPDCCIHIHNAIHBCGL( _
            ByVal x As Double, _
            ByVal p0 As Double, ByVal tan0 As Double, _
            ByVal tan1 As Double, ByVal p1 As Double) As Double
        ''From:
        ''http://www.cubic.org/docs/hermite.htm
        ''http://www.citr.auckland.ac.nz/techreports/2001/CITR-TR-86.pdf

        ''p = p0(1 - t)^3
        ''  + tan0 * 3 * t(1 - t)^2
        ''  + tan1 * 3 * t^2(1 - t)
        ''  + p1 * t^3
        Return p0 * Pow(1 - x, 3) + tan0 * 3 * x * Pow(1 - x, 2) + tan1 * 3 * Pow(x, 2) * (1 - x) + p1 * Pow(x, 3)
    End Function

    ''' <summary>
    ''' Single overload of the cubic above. Pow works in Double and the sum is narrowed to Single on
    ''' return. With p0 = 0 and p1 = 1 the curve gives 0 at x = 0 and 1 at x = 1.
    ''' </summary>
    Public Function GPBGHDBMNACBNFHECNJFLMPKIFNLNALFAALP(ByVal x As Single, ByVal p0 As Single, ByVal tan0 As Single, ByVal tan1 As Single, ByVal p1 As Single) As Single
        Return p0 * Pow(1 - x, 3) + tan0 * 3 * x * Pow(1 - x, 2) + tan1 * 3 * Pow(x, 2) * (1 - x) + p1 * Pow(x, 3)

    End Function

    ''' <summary>
    ''' Yaw comes from Atan2 of the third and first components. Pitch comes from Acos of the second
    ''' component over the vector length. Both are passed through
    ''' CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML and offset by 90.
    ''' </summary>
    Public Sub MPALAJFKKDGBLFKOKDIGFIFBJIPGMAPEMCOD(ByVal direction As VectorMath.DVector3, ByRef yaw As Single, ByRef pitch As Single)
        Dim length As Double = Math.Sqrt(direction.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM * direction.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + direction.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * direction.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + direction.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK * direction.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK)
        yaw = Math.Atan2(direction.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, direction.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM)
        ' A zero-length direction divides 0 by 0 here, so pitch becomes NaN.
        pitch = Math.Acos(direction.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP / length)
        ' Yaw is negated after the offset, so a larger Atan2 angle gives a smaller yaw.
        yaw = (-(CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(yaw) - 90))
        pitch = (CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(pitch) - 90)
    End Sub

    ''' <summary>
    ''' Moves origin by an offset built from the direction returned by
    ''' ECPOOKBPFKKOMKFNINHAELNKPEPEHINOOJAO. Its second component is scaled by yScale first; the
    ''' default of 1 leaves it unchanged.
    ''' </summary>
    Public Function PLKMJGNNGJCDJCENIIPNAIHBKDJNNAHPKIAK(ByVal origin As VectorMath.DVector3, ByVal angleA As Double, ByVal angleB As Double, Optional ByVal yScale As Single = 1) As VectorMath.DVector3
        Dim offset As VectorMath.DVector3
        Dim direction As VectorMath.DVector3 = ECPOOKBPFKKOMKFNINHAELNKPEPEHINOOJAO()
        direction.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = direction.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP * yScale
        offset = direction.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(angleA) + direction.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(angleB - angleA)
        Return origin + offset
    End Function

    ''' <summary>
    ''' Because yaw and pitch are Single locals, the Single overload of
    ''' JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN places the point distance away from origin along the
    ''' heading of target − origin.
    ''' </summary>
    Public Function KNFLJFAHLAGHJGBACPOEBGLIGNFAPFJJHGFP(ByVal origin As VectorMath.DVector3, ByVal target As VectorMath.DVector3, ByVal distance As Double) As VectorMath.DVector3
        Dim yaw, pitch As Single
        MPALAJFKKDGBLFKOKDIGFIFBJIPGMAPEMCOD(target - origin, yaw, pitch)
        Return JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(origin, distance, yaw, pitch)


    End Function

    ''' <summary>
    ''' Both angles pass through HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI first. The first component
    ''' then grows by distance·sin(yaw)·cos(pitch) and the third by distance·cos(yaw)·cos(pitch).
    ''' The second falls by distance·sin(pitch), so a positive pitch lowers the point. A distance of
    ''' zero returns origin's components.
    ''' </summary>
    Public Function JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(ByVal origin As VectorMath.DVector3, ByVal distance As Double, ByVal yaw As Double, ByVal pitch As Double) As VectorMath.DVector3
        yaw = HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(yaw)
        pitch = HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(pitch)
        Dim result As VectorMath.DVector3
        result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = origin.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + distance * Math.Sin(CDbl(yaw)) * Math.Cos(CDbl(pitch))
        result.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = origin.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - distance * Math.Sin(CDbl(pitch))
        result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = origin.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + distance * Math.Cos(CDbl(yaw)) * Math.Cos(CDbl(pitch))

        Return result
    End Function

    Public Function JJIFNHNJFCBIMLLGDIEFBKAHFEHBBJEBENGN(ByVal origin As VectorMath.DVector3, ByVal distance As Double, ByVal yaw As Single, ByVal pitch As Single) As VectorMath.DVector3
        ' Same formula as the Double overload, but the converted angles are stored back into
        ' Single parameters, so they are narrowed before Sin and Cos.
        yaw = HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(yaw)
        pitch = HBLJFFDMJNFPPHLJHIMNEPHFNIILAEEPHNNI(pitch)
        Dim result As VectorMath.DVector3
        result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = origin.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + distance * Math.Sin(CDbl(yaw)) * Math.Cos(CDbl(pitch))
        result.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = origin.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - distance * Math.Sin(CDbl(pitch))
        result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = origin.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + distance * Math.Cos(CDbl(yaw)) * Math.Cos(CDbl(pitch))


        Return result
    End Function

    ''' <summary>
    ''' Formats each component with the Double formatter below and joins them as "x | y | z". The
    ''' same precision is used for all three.
    ''' </summary>
    Public Function KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(ByVal vector As TV_3DVECTOR, Optional ByVal precision As Integer = 3) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(vector.x, precision) & " | " & KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(vector.y, precision) & " | " & KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(vector.z, precision)

    End Function

    Public Function KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(ByVal vector As VectorMath.DVector3, Optional ByVal precision As Integer = 3) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(vector.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, precision) & " | " & KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(vector.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, precision) & " | " & KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(vector.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, precision)
    End Function

    ''' <summary>
    ''' diff is the difference times 100, but any diff above 1 is replaced by value itself. So
    ''' values more than 0.01 above reference are tiered by their own size, while values below
    ''' reference keep the scaled difference. Example: value 3 with reference 2 gives diff 100,
    ''' which is replaced by 3 and uses (1, precision − 1). Value 2 with reference 3 gives −100 and
    ''' uses (precision, 0).
    ''' </summary>
    Public Function IKIGJAIJPPOAGPBFFBCLGKDJDNLOLHJBOOCF(ByVal value As Double, ByVal reference As Double, Optional ByVal precision As Integer = 3) As String
        Dim diff As Double = (value - reference) * 100
        If diff > 1 Then diff = value

        Dim absDiff As Double = Abs(diff)
        If absDiff <> 0 Then

            If absDiff < 1 Then
                ' Int(1 / diff) has more digits as diff shrinks, so smaller differences get a
                ' longer format. A negative diff adds a minus sign, which Len also counts.
                Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(1, Len(CStr(Int(1 / diff))) + 1))
            ElseIf absDiff < 10 Then
                Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(1, precision - 1))
            ElseIf absDiff < 100 Then
                Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(precision - 1, 1))
            ElseIf absDiff < 1000000 Then
                Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(precision, 0))
            Else
                Return Format(value / 1000000, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(1, 2)) & "ms"
            End If
        End If

        ' Reached when diff is exactly zero, including when a zero value replaced it.
        Return "0"

    End Function

    ''' <summary>
    ''' Uses fewer decimals as the magnitude grows and switches to millions with an "M" suffix at
    ''' 1,000,000. A precision of −1 returns CStr(value) untouched, and zero always returns "0".
    ''' </summary>
    Public Function KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(ByVal value As Double, Optional ByVal precision As Integer = 3) As String
        If precision = -1 Then Return CStr(value)

        Dim absValue As Double = Abs(value)
        If absValue = 0 Then Return "0"

        If absValue < 1 Then
            ' The second argument is one more than the length of Int(1 / value). For 0.25 that is
            ' "4", giving (1, 2); for −0.25 it is "−4", giving (1, 3). Precision is ignored in
            ' this tier.
            Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(1, Len(CStr(Int(1 / value))) + 1))
        ElseIf absValue < 10 Then
            Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(1, precision - 1))
        ElseIf absValue < 100 Then
            Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(precision - 1, 1))
        ElseIf absValue < 1000000 Then
            Return Format(value, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(precision, 0))
        ElseIf absValue < 10000000 Then
            ' The three million tiers repeat the 1, 10 and 100 tiers on value divided by a
            ' million.
            Return Format(value / 1000000, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(1, precision - 1)) & "M"
        ElseIf absValue < 100000000 Then
            Return Format(value / 1000000, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(precision - 1, 1)) & "M"
        Else
            Return Format(value / 1000000, LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII.NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(precision, 0)) & "M"
        End If

    End Function

    ''' <summary>
    ''' Steps index up by the time-scaled 1.02 rate, moving at least one, and clamps it to min..max.
    ''' </summary>
    Public Function LJPFGAONIOPFNNIKEOFDNMAEGBKPNJIBKPCC(ByVal index As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        Return ABKMCMIIMNPFPFNCHOBLJFFJAJOJKMCCKPPC(index, 1, min, max)
    End Function

    ''' <summary>
    ''' Steps index down by the time-scaled 0.98 rate, moving at least one, and clamps it to
    ''' min..max.
    ''' </summary>
    Public Function JBFAMIINGAPPFPEANKGNHDNLKHFPEBNMBGNF(ByVal index As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        Return ABKMCMIIMNPFPFNCHOBLJFFJAJOJKMCCKPPC(index, -1, min, max)
    End Function

    ''' <summary>
    ''' Any jump other than 1 or −1 is neither scaled nor forced to move; it is only clamped.
    ''' Multiplying by max and dividing by it again cancels apart from Single rounding, and a max of
    ''' 0 is treated as 1.
    ''' </summary>
    Public Function ABKMCMIIMNPFPFNCHOBLJFFJAJOJKMCCKPPC(ByVal index As Integer, ByVal jump As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        Dim result As Integer

        Dim scaled As Single = index * If(max = 0, 1, max)

        Select Case jump
            Case 1
                scaled = scaled * AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(1.02F)
            Case -1
                scaled = scaled * AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(0.98F)
        End Select

        ' CInt rounds half to even. Example: index 10, max 100 and ElapsedGlobal 0.01 give factor
        ' 1.02, so 1000·1.02/100 = 10.2 rounds to 10.
        result = CInt(scaled / If(max = 0, 1, max))

        ''cuando el salto se hace muy pequeño, se estanca, pues pierde la decimalización de "Jump"
        If result = index Then
            Select Case jump
                Case -1
                    result -= 1
                Case 1
                    result += 1
            End Select
        End If

        ' Clamping to max first and to min last means min wins when min exceeds max.
        If result > max Then result = max
        If result < min Then result = min

        Return result
    End Function

    ''' <summary>
    ''' Zero is replaced by minValue first, because scaling zero would leave it at zero. With a
    ''' frame factor of 0.92, −0.001 becomes −0.00092.
    ''' </summary>
    Public Function ONBCHCMFEPOAJGHGGMDBIMFFONLJMENPBFMP(ByVal value As Double, Optional ByVal minValue As Double = -0.001) As Double
        If value = 0 Then value = minValue
        Return AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(0.92F) * value
    End Function

    ''' <summary>
    ''' Same as the shrink helper but with the 1.08 rate, so zero starts at 0.001 and grows.
    ''' </summary>
    Public Function LEDPGIPNNJNMLHNFAFLIECCPNNIFLPKGHGLE(ByVal value As Double, Optional ByVal minValue As Double = 0.001) As Double
        If value = 0 Then value = minValue
        Return AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(1.08F) * value
    End Function

    Public Function FGEEOMEOALMMCFMAAOJOJIJLMJNFJOMAGLLA(ByVal start As Double, ByVal length As Double, ByVal limit As Double, ByVal invert As Boolean) As Double
        Dim mult As Single

        ' Inverted mode adds length directly and caps the result only from above, at limit.
        If invert Then
            start += length
            If start > limit Then start = limit
            Return start
        End If

        ' Remapping −1..1 onto itself clamps length to [−1, 1].
        length = AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(length, -1, 1, -1, 1)
        ' The step is half the elapsed time, capped at 0.5, times |limit|. Example: start 10,
        ' length 2 (clamped to 1), ElapsedGlobal 0.2 and limit −50 give 0.1·50 = 5, so 15 is
        ' returned. This path does not cap at limit.
        mult = POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.ElapsedGlobal / 2

        If mult > 0.5 Then mult = 0.5

        mult = Abs(limit) * mult

        ' Both signs add mult·length; only a zero length returns start as is.
        If length > 0 Then
            Return start + mult * length
        ElseIf length < 0 Then
            Return start + mult * length
        Else
            Return start
        End If
    End Function

    ''' <summary>
    ''' The static locals persist across calls and are shared by every caller of this function. They
    ''' carry the unrounded result of the last call so that small multiplicative steps accumulate
    ''' instead of rounding away.
    ''' </summary>
    Public Function PCNNCGAOCLOLELNEGEPFNDOGDPHJCNFPBJAJ(ByVal input As Double, ByVal amount As Double, ByVal additive As Boolean, ByVal min As Integer, ByVal max As Integer) As Integer

        Static lastValue As Double = 0
        Static lastTime As Double = 0
        Static lastFrameCount As Integer = 0

        ' Only an input equal to the last returned value, on the frame right after the last call,
        ' resumes from the stored unrounded result. Example: 10 grown to 10.2 returns 10, and the
        ' next frame continues from 10.2. Any other input, or a second call in the same frame,
        ' starts over from input.
        If lastValue = input AndAlso lastFrameCount = POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount - 1 Then
            input = lastTime
        End If

        lastTime = ACAJOEPGJOFPFAAFBBICCOKGFKIEHEDHICNJ(input, amount, additive)

        ' Abs(CInt(...)) rounds the accumulated value and drops its sign before it goes to
        ' NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG with min and max.
        Dim o As Double = NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(Abs(CInt(lastTime)), min, max, 0)

        lastFrameCount = POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount
        lastValue = o

        Return CInt(o)
    End Function

    ''' <summary>
    ''' Additive mode adds amount. Otherwise amount in (0, 1] maps onto a 1..1.08 rate and [−1, 0)
    ''' onto 0.92..1, with amounts beyond ±1 clamped by the remap; zero returns value unchanged.
    ''' Example: amount −0.5 gives rate 0.96.
    ''' </summary>
    Public Function ACAJOEPGJOFPFAAFBBICCOKGFKIEHEDHICNJ(ByVal value As Double, ByVal amount As Double, ByVal additive As Boolean) As Double
        If additive Then Return value + amount

        Dim factor As Single
        If amount > 0 Then
            factor = AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(amount, 0, 1, 1, 1.08)
            Return AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(factor) * value
        ElseIf amount < 0 Then
            factor = AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(amount, -1, 0, 0.92, 1)
            Return AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(factor) * value
        End If

        Return value
    End Function

    ''' <summary>
    ''' Scales the deviation 1 − factor by ElapsedGlobal·100, capped at 3, computing in Single. For
    ''' factor 0.92, ElapsedGlobal 0.02 gives 1 − 2·0.08 = 0.84, and an elapsed time of 0 gives 1.
    ''' Only the upper end is capped.
    ''' </summary>
    Public Function AOPLBIHIOLBPPFAJPOKKEPLPOGEFLFBIMGJG(ByVal factor As Single) As Double
        Dim result As Single
        Dim elapsed As Single = POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.ElapsedGlobal * 100
        If elapsed > 3 Then elapsed = 3

        result = 1 - elapsed * (1 - factor)
        Return result
    End Function

    ''' <summary>
    ''' Flips the caller's Boolean in place.
    ''' </summary>
    Public Sub EIMDCDOHKFJLJOKMMHDCOJBPHIBHMMJDFNEB(ByRef value As Boolean)
        If value Then
            value = False
        Else
            value = True
        End If
    End Sub

End Module
End Namespace
