' Provides numeric helpers on DVector3 and Double arrays: a point's clamped projection onto a
' segment, cubic Hermite and Catmull-Rom spline evaluation, statistics over the first count
' entries of an array, and least-squares fits for linear, exponential, logarithmic and power
' models. The spline overloads build two tangents from four control points and pass them with the
' middle two points to the Hermite routine, so each curve runs from p1 to p2. The statistics and
' fit methods use an explicit count rather than the array length, so count must not exceed the
' array size. Fits return slope and intercept through ByRef parameters rounded to three decimals,
' and the evaluation functions at the end take the same pair.
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath

Namespace FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK
Public Class KDJONPPNCOLMMLIDCHDFELFILLHBAEPFOEPD
    '取点到直线上的垂足

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    ''' <summary>
    ''' Maps point onto the segment from lineStart to lineEnd: projection is compared against length
    ''' as a distance along the segment, then lineStart is moved that far along direction.
    ''' </summary>
    Public Shared Function IHDFABMNKNJBEEMDCLCPFMLCABOFMEDDOFOA(ByVal lineStart As DVector3, ByVal lineEnd As DVector3, ByVal point As DVector3) As DVector3
        Dim toPoint As DVector3 = (point - lineStart)
        Dim length, projection As Double
        Dim direction As DVector3 = (lineEnd - lineStart).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN
        length = (lineEnd - lineStart).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI  '直线长度
        projection = direction.FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(toPoint) '是否小于0
        ' A projection before the start clamps to lineStart, so the result never lies behind the
        ' segment.
        If projection < 0.0 Then Return lineStart '在直线外
        ' Past the end clamps to lineEnd; for example, with length 10 a projection of 12 returns
        ' lineEnd unchanged.
        If projection > length Then Return lineEnd  '在直线外
        direction = direction * projection '需使用新的内存
        Return (lineStart + direction)
    End Function
End Class

Public Class JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP
#Region "CurveFunc"

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    ''' <summary>
    ''' Evaluates the scalar Catmull-Rom polynomial between p1 and p2, giving p1 at t = 0 and p2 at
    ''' t = 1 while p0 and p3 only shape the curve. For evenly spaced 0, 1, 2, 3 at t = 0.5: 0.5 *
    ''' (2 + 1*0.5 + 0*0.25 + 0*0.125) = 1.5, so evenly spaced values interpolate linearly.
    ''' </summary>
    Public Shared Function KPMBDOMCECKCBDLMMCFNINLNMHIONHGGKDOI(ByVal p0 As Double, ByVal p1 As Double, ByVal p2 As Double, ByVal p3 As Double, ByVal t As Double) As Double
        Dim t2 = t * t
        Dim t3 = t * t2
        Return 0.5 * ((2.0 * p1) + (p2 - p0) * t + ((2.0 * p0) - (5.0 * p1) + (4.0 * p2) - p3) * t2 + ((-p0) + (3.0 * p1) - (3.0 * p2) + p3) * t3)
    End Function


    ''' <summary>
    ''' Blends two points and two tangents with the cubic Hermite basis. At t = 0 the weights are 1,
    ''' 0, 0, 0 and at t = 1 they are 0, 0, 1, 0, so the curve starts and ends exactly on the
    ''' points. At t = 0.5 they are 0.5, 0.125, 0.5, -0.125.
    ''' </summary>
    Public Shared Function IHPLMOKPNMELNPDCCNJAPFOBBIBHHPBHJCMD(ByVal startPoint As DVector3, ByVal startTangent As DVector3, ByVal endPoint As DVector3, ByVal endTangent As DVector3, ByVal t As Double) As DVector3
        '三次Hermite插值

        Dim h00, h10, h01, h11 As Double
        ' The basis weights are assigned only when this check returns False.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1368) Then

            h00 = (2.0 * t * t * t - 3.0 * t * t + 1.0)
            h10 = (t * t * t - 2.0 * t * t + t)
            h01 = (-2.0 * t * t * t + 3.0 * t * t)
            h11 = (t * t * t - t * t)

        End If
        Dim result As DVector3
        ' Each of the three members is weighted by the same four basis values, so the
        ' interpolation is applied component by component.
        result.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = h00 * startPoint.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + h10 * startTangent.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + h01 * endPoint.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM + h11 * endTangent.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM
        result.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = h00 * startPoint.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + h10 * startTangent.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + h01 * endPoint.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP + h11 * endTangent.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP
        result.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = h00 * startPoint.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + h10 * startTangent.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + h01 * endPoint.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK + h11 * endTangent.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK
        Return result
    End Function

    ''' <summary>
    ''' Builds tension-continuity-bias tangents with all three parameters zero, which reduces the
    ''' start tangent to (p2 - p0) / 2 and the end tangent to (p3 - p1) / 2, the Catmull-Rom form.
    ''' </summary>
    Public Shared Function BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(ByVal p0 As DVector3, ByVal p1 As DVector3, ByVal p2 As DVector3, ByVal p3 As DVector3, ByVal t As Double) As DVector3
        'Catmull-Rom样条插值
        Dim bias, continuity, tension As Single
        Dim startTangent, endTangent, result As DVector3
        ' The zero parameters are assigned only when the check returns False.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1372) Then
            result = New DVector3()
            tension = 0
            continuity = 0
            bias = 0
        End If
        ' Start tangent at p1 mixes the incoming chord (p1 - p0) and the outgoing chord (p2 - p1),
        ' each weighted by the tension, continuity and bias factors.
        startTangent = ((1 - tension) * (1 - continuity) * (1 + bias) / 2.0) * (p1 - p0) + ((1 - tension) * (1 + continuity) * (1 - bias) / 2.0) * (p2 - p1)
        ' End tangent at p2 pairs chord (p2 - p1) with (p3 - p2). Continuity and bias signs differ
        ' from the start tangent, so a nonzero continuity pulls the two ends in opposite ways.
        endTangent = ((1 - tension) * (1 + continuity) * (1 + bias) / 2.0) * (p2 - p1) + ((1 - tension) * (1 - continuity) * (1 - bias) / 2.0) * (p3 - p2)
        ' Evaluates only between p1 and p2; p0 and p3 shape the curve solely through the tangents.
        result = IHPLMOKPNMELNPDCCNJAPFOBBIBHHPBHJCMD(p1, startTangent, p2, endTangent, t)
        Return result
    End Function
    ''' <summary>
    ''' Same curve as the overload above, but each end takes its own parameter set. The three
    ''' members of startParams and endParams sit where tension, continuity and bias sit in that
    ''' overload. For example, a first member of 1 makes (1 - 1) = 0 and zeroes that tangent, so the
    ''' curve eases in or out at that point.
    ''' </summary>
    Public Shared Function BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(ByVal p0 As DVector3, ByVal p1 As DVector3, ByVal p2 As DVector3, ByVal p3 As DVector3, ByVal t As Double, ByVal startParams As JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL, ByVal endParams As JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL) As DVector3
        Dim startTangent As DVector3, endTangent As DVector3
        Dim result As DVector3
        ' The tangent computation runs only when this check returns False.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1376) Then
        Else
            result = New DVector3()
            startTangent = ((1 - startParams.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM) * (1 - startParams.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA) * (1 + startParams.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN) / 2.0) * (p1 - p0) + ((1 - startParams.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM) * (1 + startParams.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA) * (1 - startParams.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN) / 2.0) * (p2 - p1)
            endTangent = ((1 - endParams.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM) * (1 + endParams.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA) * (1 + endParams.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN) / 2.0) * (p2 - p1) + ((1 - endParams.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM) * (1 - endParams.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA) * (1 - endParams.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN) / 2.0) * (p3 - p2)
        End If
        ' The curve starts at p1 with startTangent and ends at p2 with endTangent.
        result = IHPLMOKPNMELNPDCCNJAPFOBBIBHHPBHJCMD(p1, startTangent, p2, endTangent, t)
        Return result
    End Function
#End Region

End Class

Public Class CLOFIFKEEJIIHDNAOBNBPACFNMFEMJCJLLCD
    '几何类

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    '求集合几何平均值
    Public Shared Function MEIILAABKLKFPNLLNJBAJKDNKPKMADFAILHM(ByVal values As Double(), ByVal count As Integer) As Double
        ' Geometric mean: multiplies the first count values and takes the count-th root, for
        ' example 2 and 8 give product 16 and root 4.
        Dim result As Double
        Dim product As Double = 1.0
        For i As Integer = 0 To count - 1
            ' Many large values can overflow the product to infinity. A negative product gives NaN
            ' from Pow for a fractional exponent.
            product *= values(i)
        Next
        result = System.Math.Pow(product, 1.0 / count)
        Return result
    End Function

    '求集合算术平均值
    Public Shared Function IODBLHGBNHOLMBPFBMMKGFJKFFKJIEHKEPFH(ByVal values As Double(), ByVal count As Integer) As Double
        ' Arithmetic mean of the first count values; a count of 0 gives 0 / 0, which is NaN for
        ' Double.
        Dim result As Double
        Dim sum As Double = 0.0
        For i As Integer = 0 To count - 1
            sum += values(i)
        Next
        result = sum / count
        Return result
    End Function

    '求集合和
    Public Shared Function JBGFGNIMIEJGDMPLJNFBEOMDHMBEOPACCCDD(ByVal values As Double(), ByVal count As Integer) As Double
        Dim sum As Double = 0.0
        For i As Integer = 0 To count - 1
            sum += values(i)
        Next
        Return sum
    End Function

    '求集合中位数
    Public Shared Function DODMANKBAELLKKEGIIOCHKEPKNBOMNEELLFH(ByVal values As Double(), ByVal count As Integer) As Double
        ' Uses the entries in the order given, so the result is the median only if the first count
        ' entries are already sorted.
        Dim result As Double
        Dim median As Double = 0.0
        Dim index As Integer
        ' Parity test: Round uses banker's rounding, so count 5 gives Round(2.5) = 2 and 4 <> 5
        ' (odd), count 7 gives 4 and 8 <> 7 (odd), and count 4 gives 2 and 4 = 4 (even).
        If CInt(System.Math.Truncate(System.Math.Round(count / 2))) * 2 <> count Then
            '奇数
            index = count \ 2
            ' Odd count 5 gives index 2, the single middle entry.
            median = values(index)
        Else
            '偶数
            index = count \ 2 - 1
            ' Even count 4 gives index 1, averaging entries 1 and 2.
            median = (values(index) + values(index + 1)) / 2.0
        End If
        result = median
        Return result
    End Function

    '求集合标准差
    Public Shared Function GNHFLFGBJALMADLGFNAOIBOALFJLKIHNOIMM(ByVal values As Double(), ByVal count As Integer) As Double
        ' Population standard deviation: divides by count, not count - 1. For 2, 4, 4, 4, 5, 5, 7,
        ' 9 the mean is 5, the squared deviations sum to 32, 32 / 8 = 4, and the result is 2.
        Dim squares As Double()
        ReDim squares(0 To count - 1)
        Dim variance As Double
        Dim mean As Double = IODBLHGBNHOLMBPFBMMKGFJKFFKJIEHKEPFH(values, count)

        For i As Integer = 0 To count - 1
            squares(i) = System.Math.Pow(values(i) - mean, 2)
        Next
        variance = IODBLHGBNHOLMBPFBMMKGFJKFFKJIEHKEPFH(squares, count)
        Dim deviation As Double = System.Math.Sqrt(variance)
        Return deviation
    End Function

    '求集合方差
    Public Shared Function HHJEIBLGGPGFOLCJPOLMKLGCIDABLIPHMAAH(ByVal values As Double(), ByVal count As Integer) As Double
        ' Squaring the standard deviation gives back the population variance from the method
        ' above, for example 2 becomes 4.
        Dim deviation As Double = GNHFLFGBJALMADLGFNAOIBOALFJLKIHNOIMM(values, count)
        Dim variance As Double = System.Math.Pow(deviation, 2)
        Return variance
    End Function

    '求最大值
    Public Shared Function MHCJDKFGGLKIFGPNBAKDEKDECBKBKJLJNFIE(ByVal values As Double(), ByVal count As Integer) As Double
        ' Starts far below any usual value so the first entry replaces it; a count of 0 returns
        ' -1.0E+300 itself.
        Dim maximum As Double = -1.0E+300
        For i As Integer = 0 To count - 1
            If maximum < values(i) Then
                maximum = values(i)
            End If
        Next
        Return maximum
    End Function

    '求最小值
    Public Shared Function KMHIPLADEFBBEPCIPFLGCEJKBOMELAMBMDKI(ByVal values As Double(), ByVal count As Integer) As Double
        ' Mirrors the maximum: starts far above any usual value, and a count of 0 returns
        ' 1.0E+300.
        Dim minimum As Double = 1.0E+300
        For i As Integer = 0 To count - 1
            If minimum > values(i) Then
                minimum = values(i)
            End If
        Next
        Return minimum
    End Function


    '线性回归
    '同时用于最小二乘法    
    Public Shared Sub DAJCFGIHKAEDHLJEOBANLHFEKNMCMEJMOBHL(ByVal points As GHABPPNFKNPOHEADNLJDOOEECEPPCOALJBEB(), ByVal count As Integer, ByRef slope As Double, ByRef intercept As Double)
        '求bn和an
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1380) Then
        Else
            ' Least-squares line y = slope * x + intercept, computed only when the check returns
            ' False. For points (1,3), (2,5), (3,7): sums are 6, 15, 34 and 14, the denominator is
            ' 3*14 - 36 = 6, slope is (102 - 90) / 6 = 2 and intercept is (210 - 204) / 6 = 1.
            Dim denominator As Double
            Dim sumX As Double = 0.0
            Dim sumXX, sumXY As Double
            Dim sumY As Double = 0.0
            sumXY = 0.0
            sumXX = 0.0
            For i As Integer = 0 To count - 1
                sumX += points(i).X
                sumY += points(i).Y
                sumXY += points(i).X * points(i).Y
                sumXX += points(i).X * points(i).X
            Next
            ' The denominator is zero when every X is equal or count is 0; both outputs are then
            ' set to 0.
            denominator = count * sumXX - sumX * sumX
            If denominator <> 0.0 Then
                slope = (count * sumXY - sumX * sumY) / denominator
                ' Int floors, so adding 0.5 before dividing by 1000 rounds to three decimals with
                ' halves going up: 2.34567 becomes 2.346 and -1.2345 becomes -1.234.
                slope = Int(0.5 + slope * 1000) / 1000.0
                intercept = (sumY * sumXX - sumX * sumXY) / denominator
                intercept = Int(0.5 + intercept * 1000) / 1000.0
            Else
                slope = 0.0
                intercept = 0.0
            End If
        End If
    End Sub

    '指数回归
    Public Shared Sub PGLPEHFFDHMFGKKPFHOEADGDEOAPLHCFNEEP(ByVal points As GHABPPNFKNPOHEADNLJDOOEECEPPCOALJBEB(), ByVal count As Integer, ByRef slope As Double, ByRef intercept As Double)
        ' Exponential fit, run only when the check returns True: fits log10(y) = slope * x +
        ' intercept, so intercept is a base-10 logarithm, not the multiplier itself.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1384) Then
            Dim denominator, logY As Double
            Dim sumX As Double = 0.0
            Dim sumXX, sumXLogY As Double
            Dim sumLogY As Double = 0.0
            sumXLogY = 0.0
            sumXX = 0.0
            For i As Integer = 0 To count - 1
                ' Y must be positive: Log10 gives negative infinity for 0 and NaN for negative
                ' values, and either spoils every sum.
                logY = System.Math.Log10(points(i).Y)
                sumX += points(i).X
                sumLogY += logY
                sumXLogY += points(i).X * logY
                sumXX += points(i).X * points(i).X
            Next
            denominator = count * sumXX - sumX * sumX
            If denominator <> 0.0 Then
                slope = (count * sumXLogY - sumX * sumLogY) / denominator
                slope = Int(0.5 + slope * 1000) / 1000.0
                intercept = (sumLogY * sumXX - sumX * sumXLogY) / denominator
                intercept = Int(0.5 + intercept * 1000) / 1000.0
            Else
                slope = 0.0
                intercept = 0.0
            End If
        End If
    End Sub


    '对数回归
    Public Shared Sub FJKHDMLEABCBNMDKPDNKIHDMJMJOEOJDPCDI(ByVal points As GHABPPNFKNPOHEADNLJDOOEECEPPCOALJBEB(), ByVal count As Integer, ByRef slope As Double, ByRef intercept As Double)
        ' Logarithmic fit y = slope * log10(x) + intercept, run only when the check returns False.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1388) Then
        Else
            Dim denominator, logX As Double
            Dim sumLogX As Double = 0.0
            Dim sumLogXX, sumYLogX As Double
            Dim sumY As Double = 0.0
            sumYLogX = 0.0
            sumLogXX = 0.0
            For i As Integer = 0 To count - 1
                ' X must be positive for the same Log10 reason.
                logX = System.Math.Log10(points(i).X)
                sumLogX += logX
                sumY += points(i).Y
                sumYLogX += points(i).Y * logX
                sumLogXX += logX * logX
            Next
            denominator = count * sumLogXX - sumLogX * sumLogX
            If denominator <> 0.0 Then
                slope = (count * sumYLogX - sumLogX * sumY) / denominator
                slope = Int(0.5 + slope * 1000) / 1000.0
                intercept = (sumY * sumLogXX - sumLogX * sumYLogX) / denominator
                intercept = Int(0.5 + intercept * 1000) / 1000.0
            Else
                slope = 0.0
                intercept = 0.0
            End If
        End If
    End Sub


    '幂回归
    Public Shared Sub AJIMGAAECPJPNJDGFLLOPDAKDJOJECCNBOEP(ByVal points As GHABPPNFKNPOHEADNLJDOOEECEPPCOALJBEB(), ByVal count As Integer, ByRef slope As Double, ByRef intercept As Double)
        ' Power fit, run only when the check returns True: a straight-line fit of log10(y) against
        ' log10(x), so both X and Y must be positive.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1392) Then
            Dim denominator As Double
            ' Arrays are sized by count, so a count of 0 gives empty arrays and a zero
            ' denominator.
            Dim logX(0 To count - 1) As Double
            Dim logY(0 To count - 1) As Double
            Dim sumLogX As Double = 0.0
            Dim sumLogXX, sumLogXLogY As Double
            Dim sumLogY As Double = 0.0
            sumLogXLogY = 0.0
            sumLogXX = 0.0
            For i As Integer = 0 To count - 1
                logX(i) = System.Math.Log10(points(i).X)
                logY(i) = System.Math.Log10(points(i).Y)
                sumLogX += logX(i)
                sumLogY += logY(i)
                sumLogXLogY += logY(i) * logX(i)
                sumLogXX += logX(i) * logX(i)
            Next
            denominator = count * sumLogXX - sumLogX * sumLogX
            If denominator <> 0.0 Then
                slope = (count * sumLogXLogY - sumLogX * sumLogY) / denominator
                slope = Int(0.5 + slope * 1000) / 1000.0
                intercept = (sumLogY * sumLogXX - sumLogX * sumLogXLogY) / denominator
                intercept = Int(0.5 + intercept * 1000) / 1000.0
            Else
                slope = 0.0
                intercept = 0.0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the fits, these evaluators are instance methods, so a caller needs an object of the
    ''' class. This one evaluates the line slope * value + intercept.
    ''' </summary>
    Function CMBEKGIAKOEFBPELCJIAOMGDAAPFEPCFLOFL(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        Dim result As Double = slope * value + intercept
        Return result
    End Function

    Function HEJAEHHCOMPIMEHPBALNHCEJMNILDIMHIPGI(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        ' Inverse of the line: solves for x given y. A slope of 0 divides by zero and gives
        ' infinity or NaN.
        Dim result As Double = (value - intercept) / slope
        Return result
    End Function

    Function EMOGJKAHLOGFOGFCPOAGPFPBOOLNCGMGOFNA(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        ' Evaluates intercept * (10^slope)^value, using intercept as a direct multiplier.
        Dim result As Double = intercept * (10.0 ^ slope) ^ value
        Return result
    End Function

    Function PGKGLBLLLDFDFDGOFAFFHHMOBAHGNCHFNEOD(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        Dim result As Double = 0.0
        Return result
    End Function

    Function HNCLGILDCBDOEJDEPMEOFMLJKBABFKDPIPAF(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        ' Evaluates the logarithmic model; value must be positive for Log10.
        Dim result As Double = slope * System.Math.Log10(value) + intercept
        Return result
    End Function

    Function NIEHJJHMDGGGIIMPHACDIEIHENOEOBAALODG(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        ' Inverse of the logarithmic model: solves slope * log10(x) + intercept = value for x.
        Dim result As Double = 10.0 ^ ((value - intercept) / slope)
        Return result
    End Function

    Function ABJLABDGJABJAALGNOOGLOHFGAJKIKPHFNID(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        ' Evaluates the power model intercept * value^slope, with intercept used as a multiplier.
        Dim result As Double = intercept * value ^ slope
        Return result
    End Function

    Function PINDDLMGCFDOANCLPPPPCCEILIEHGJIPGMLA(ByVal slope As Double, ByVal intercept As Double, ByVal value As Double) As Double
        Dim result As Double = 0.0
        Return result
    End Function
End Class
End Namespace
