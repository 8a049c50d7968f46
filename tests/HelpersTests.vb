Imports System.IO
Imports Engine
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

' Units, degree trigonometry, 2D vectors, easing, comparers, timed entries, timing.
Public Class HelpersTests
    <Theory>
    <InlineData(-30.0, 330.0)>
    <InlineData(725.0, 5.0)>
    Public Sub LimitDegreesWrapsIntoOneTurn(a As Double, expected As Double)
        Assert.Equal(expected, MathLib.AngleMath.LimitDegrees(a), 9)
    End Sub

    <Fact> Public Sub LimitHoursWrapsIntoOneDay()
        Assert.Equal(23.0, MathLib.AngleMath.LimitHours(-1), 9)
        Assert.Equal(2.0, MathLib.AngleMath.LimitHours(50), 9)
    End Sub

    <Theory>
    <InlineData(3.0, 4.0, 5.0, 53.130102354)>
    <InlineData(-1.0, 1.0, 1.414213562, 135.0)>
    <InlineData(-1.0, -1.0, 1.414213562, 225.0)>
    <InlineData(1.0, -1.0, 1.414213562, 315.0)>
    Public Sub Vector2DToPolarFindsTheQuadrant(x As Double, y As Double, r As Double, angle As Double)
        Dim m, a As Double
        Dim v As New FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.Vector2D(x, y)
        v.ToPolar(m, a)
        Assert.Equal(r, m, 6)
        Assert.Equal(angle, a, 6)
    End Sub

    <Fact> Public Sub Vector2DFromPolarUsesDegrees()
        Dim v As New FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.Vector2D()
        v.FromPolar(2, 90)
        Assert.Equal(0.0, v.X, 9)
        Assert.Equal(2.0, v.Y, 9)
    End Sub

    <Theory>
    <InlineData(0.25, 0.125F)>
    <InlineData(0.75, 0.875F)>
    Public Sub PowerEaseInOutIsSymmetric(p As Double, expected As Single)
        Assert.Equal(expected, Easing.EaseInOut(p, EasingType.Quadratic), 5)
    End Sub

    <Fact> Public Sub EaseBlendsLinearWithTheCurve()
        Assert.Equal(0.375F, Easing.Ease(0.5, 0.5F, EasingType.Quadratic), 5)
        Assert.Equal(0.75F, Easing.Ease(0.5, -1.0F, EasingType.Quadratic), 5)
        Assert.Equal(0.5F, Easing.EaseInOut(0.5, EasingType.Sine), 5)
        Assert.Throws(Of NotImplementedException)(Function() Easing.EaseIn(0.5, CType(99, EasingType)))
    End Sub

    <Fact> Public Sub UnitConversions()
        Assert.Equal(100.0, UnitConverter.FahrenheitToCelsius(212), 9)
        Assert.Equal(273.15, UnitConverter.FahrenheitToKelvin(32), 9)
        Assert.Equal(2.5, UnitConverter.KilogramsToEarthMasses(UnitConverter.EarthMassesToKilograms(2.5)), 9)
        Assert.Equal(1.0, UnitConverter.MassUnitsToEarthMasses(UnitConverter.KilogramsToMassUnits(5.9736E+24)), 9)
        Assert.Equal(0.0, UnitConverter.RotationPeriodToDegrees(0))
    End Sub

    <Fact> Public Sub TimedEntriesAreHandedOutOnceInOrder()
        Dim list As New TimedEntryList
        list.AddEntry(1, "a")
        list.AddEntry(1, "b")
        list.AddEntry(3, "c")
        Assert.Equal({"a", "b"}, list.GetDueEntries(2))
        Assert.Empty(list.GetDueEntries(2.5F))
        Assert.Equal({"c"}, list.GetDueEntries(4))
        list.ResetPosition()
        Assert.Equal({"a", "b", "c"}, list.GetDueEntries(4))
    End Sub

    ' Two texts at the same late time (past 2048 s a step of 0.0001 is lost in a Single): both are kept, in order.
    <Fact> Public Sub TimedEntriesAtALateSharedTimeAreBothKept()
        Dim list As New TimedEntryList
        Dim adding = Threading.Tasks.Task.Run(Sub()
                                                  list.AddEntry(3000, "a")
                                                  list.AddEntry(3000, "b")
                                              End Sub)
        Assert.True(adding.Wait(5000))
        Assert.Equal({"a", "b"}, list.GetDueEntries(3001))
    End Sub

    <Fact> Public Sub FileNamesSortIgnoringCase()
        Dim files = {New FileInfo("b.txt"), New FileInfo("A.txt"), New FileInfo("c.txt")}
        Array.Sort(files, New FileNameComparer(Globalization.CultureInfo.InvariantCulture.CompareInfo))
        Assert.Equal({"A.txt", "b.txt", "c.txt"}, files.Select(Function(f) f.Name).ToArray())
        Assert.Throws(Of InvalidOperationException)(Sub() Array.Sort(New Object() {1, New FileInfo("x")}, New FileNameComparer(Globalization.CultureInfo.InvariantCulture.CompareInfo)))
    End Sub

    <Fact> Public Sub ColumnComparerSortsByTheNamedProperty()
        Dim items = {New Version(2, 0), New Version(5, 0), New Version(3, 0)}
        Array.Sort(items, New ColumnComparer("Major", SortOrder.Descending))
        Assert.Equal({5, 3, 2}, items.Select(Function(v) v.Major).ToArray())
    End Sub

    <Fact> Public Sub ProfilerMeasuresWithoutKernel32()
        Dim p As New UniverseSandbox.Profiler("t")
        Threading.Thread.Sleep(30)
        Dim t = p.Finish()
        Assert.InRange(t, 0.02, 5.0)
        Assert.Equal(t, p.Elapsed())
    End Sub

    <Fact> Public Sub FormatStringAddsNoDecimalsForNegativeCount()
        Assert.Equal(Util.FormatHelper.BuildFormatString(2, 0), Util.FormatHelper.BuildFormatString(2, -1))
        Assert.NotEqual(Util.FormatHelper.BuildFormatString(2, 0), Util.FormatHelper.BuildFormatString(2, 1))
    End Sub

    <Theory>
    <InlineData(5, 3.0)>
    <InlineData(4, 2.5)>
    Public Sub MedianOfSortedValues(count As Integer, expected As Double)
        Assert.Equal(expected, FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.CLOFIFKEEJIIHDNAOBNBPACFNMFEMJCJLLCD.DODMANKBAELLKKEGIIOCHKEPKNBOMNEELLFH({1, 2, 3, 4, 5}, count))
    End Sub

    <Fact> Public Sub MeanAndStandardDeviation()
        Dim v = {2.0, 4, 4, 4, 5, 5, 7, 9}
        Assert.Equal(5.0, FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.CLOFIFKEEJIIHDNAOBNBPACFNMFEMJCJLLCD.IODBLHGBNHOLMBPFBMMKGFJKFFKJIEHKEPFH(v, 8), 9)
        Assert.Equal(2.0, FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.CLOFIFKEEJIIHDNAOBNBPACFNMFEMJCJLLCD.GNHFLFGBJALMADLGFNAOIBOALFJLKIHNOIMM(v, 8), 9)
    End Sub

    <Fact> Public Sub LinearRegressionFitsALine()
        Dim pts(2) As GHABPPNFKNPOHEADNLJDOOEECEPPCOALJBEB
        For i = 0 To 2
            pts(i).X = i + 1 : pts(i).Y = 2 * (i + 1) + 1
        Next
        Dim slope, intercept As Double
        FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.CLOFIFKEEJIIHDNAOBNBPACFNMFEMJCJLLCD.DAJCFGIHKAEDHLJEOBANLHFEKNMCMEJMOBHL(pts, 3, slope, intercept)
        Assert.Equal(2.0, slope)
        Assert.Equal(1.0, intercept)
        FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.CLOFIFKEEJIIHDNAOBNBPACFNMFEMJCJLLCD.DAJCFGIHKAEDHLJEOBANLHFEKNMCMEJMOBHL(pts, 1, slope, intercept)
        Assert.Equal(0.0, slope)
    End Sub

    <Fact> Public Sub ClosestPointStaysOnTheSegment()
        Dim a As New VectorMath.DVector3(0, 0, 0)
        Dim b As New VectorMath.DVector3(10, 0, 0)
        Dim p = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.KDJONPPNCOLMMLIDCHDFELFILLHBAEPFOEPD.IHDFABMNKNJBEEMDCLCPFMLCABOFMEDDOFOA(a, b, New VectorMath.DVector3(4, 3, 0))
        Assert.Equal(4.0, p.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, 9)
        Assert.Equal(0.0, p.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, 9)
        p = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.KDJONPPNCOLMMLIDCHDFELFILLHBAEPFOEPD.IHDFABMNKNJBEEMDCLCPFMLCABOFMEDDOFOA(a, b, New VectorMath.DVector3(15, 3, 0))
        Assert.Equal(10.0, p.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, 9)
    End Sub

    <Fact> Public Sub SplinesPassThroughTheInnerPoints()
        Assert.Equal(1.5, FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.KPMBDOMCECKCBDLMMCFNINLNMHIONHGGKDOI(0, 1, 2, 3, 0.5), 9)
        Dim pts = Enumerable.Range(0, 4).Select(Function(i) New VectorMath.DVector3(i, i * i, 0)).ToArray()
        Dim mid = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(pts(0), pts(1), pts(2), pts(3), 0)
        Assert.Equal(1.0, mid.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, 9)
        Dim kb = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(pts(0), pts(1), pts(2), pts(3), 0.5, New JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL, New JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL)
        Dim cr = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.JPFMPGBLGHLNOGIHMHCMILNPAOBHDIINCBEP.BLNDNBGPKKFJNJOEGEGHEJLMOMHGLJBOCKFN(pts(0), pts(1), pts(2), pts(3), 0.5)
        Assert.Equal(cr.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, kb.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, 9)
    End Sub
End Class
