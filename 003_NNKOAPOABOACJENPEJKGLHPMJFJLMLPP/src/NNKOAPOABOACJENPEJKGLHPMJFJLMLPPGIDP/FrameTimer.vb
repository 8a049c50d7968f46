' Measures time with Stopwatch timestamps converted to seconds, at two levels. The per-frame tick
' takes the counter difference since the previous tick and adds it to the total time. Unless the
' tick is held, it also adds it to simulation time. Each duration goes into a 100-slot ring that
' feeds the average frame time and the frames-per-second read. Named counters live in a shared
' array of CounterInfo entries found by case-insensitive name; each holds start and stop stamps, a
' 100-slot ring of interval samples and a running sum, read back as last, average, sum or a
' percentage of frame time. The constructor runs init, which sets the frequency and baseline, then
' allocates the frame ring; because the counters are shared, constructing another FrameTimer
' clears them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class FrameTimer
    Private mReservedIndex As Integer
    ''' <summary>
    ''' Ring of per-frame durations in seconds, written at indices 1 to 100 once the constructor
    ''' allocates it; mFrameTimeIndex points at the newest entry and mFrameTimeCount, capped at 100,
    ''' tells the average how many slots are filled.
    ''' </summary>
    Private mFrameTimes() As Double

    Private mFrameTimeIndex As Integer
    Private mFrameTimeCount As Integer
    Private mElapsedGlobal As Double
    Private mTotalTime As Double
    ''' <summary>
    ''' Advances only on ticks that are not held, so it trails mTotalTime by the held time; zeroed
    ''' by init and by the simulation reset.
    ''' </summary>
    Private mSimulationTime As Double
    Private mFrameCount As Integer
    Private mPaused As Boolean
    Private mReservedTime As Double
    Private mLastElapsed As Double
    Private mElapsed As Double
    ''' <summary>
    ''' Last non-held frame duration, narrowed to Single; the frames-per-second read uses it instead
    ''' of mElapsed when the external flag is set.
    ''' </summary>
    Private mSimulationElapsed As Single
    ''' <summary>
    ''' Stopwatch ticks per second; every counter difference is divided by it to give seconds.
    ''' </summary>
    Private mFrequency As Long

    Private mPreviousCounter As Long
    Private mCurrentCounter As Long
    Private mReservedAmount As Decimal
    ''' <summary>
    ''' Wall-clock moment set to Now in the constructor; the seconds-since method measures from it,
    ''' and because the field is public a caller can move that origin.
    ''' </summary>
    Public CGHMMDJIENAOFBPNBIAHDONHFDBEKNOBJKAJ As DateTime


    '*****************************************************************************
    '*****************************************************************************

    Private Structure CounterInfo

        ''' <summary>
        ''' Set by EnsureCounter on first use; until then the entry has no Samples array, and the
        ''' query methods that check it return 0.
        ''' </summary>
        Public Initialized As Boolean
        Public StartCount As Long
        Public StopCount As Long

        Public SumTime As Double
        ''' <summary>
        ''' Ring of interval durations in seconds with 101 slots, of which only 1 to 100 are
        ''' written, so slot 0 reads 0 whenever SampleIndex is 0 after init or a reset.
        ''' </summary>
        Public Samples() As Double
        Public SampleIndex As Integer
        Public SampleCount As Integer

        Public Name As String

    End Structure
    ''' <summary>
    ''' Shared by all instances and searched from index 1, so slot 0 is never matched by name; init
    ''' replaces it with a two-slot array, discarding every named counter.
    ''' </summary>
    Private Shared sCounters() As CounterInfo

    '*****************************************************************************


    Public Function OGIMDGOGKHEAFABPBAFGEFGMIKJGBIMKPHMD(ByVal a As Double) As Double

        ' Seconds between an earlier reading of the current-timestamp method and now; for example,
        ' 12.5 passed in with 12.75 now gives 0.25.
        OGIMDGOGKHEAFABPBAFGEFGMIKJGBIMKPHMD = GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI() - a

    End Function
    Public Function PCBJPIMHINHPCAJCIGAFPPOEHJDAHPLGKIAN() As Double

        ' Total accumulated frame time minus a value read from the external object; the next two
        ' functions return the total alone and the total plus another value from that object.
        PCBJPIMHINHPCAJCIGAFPPOEHJDAHPLGKIAN = KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC() - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EGOMJBGFBOKBDNKCNCECIGMMJHGJJIGKGBME
    End Function
    Public Function EJOODHLOMPCJKDMCCLFDGJLCOLHIJDCGHIJI() As Double
        EJOODHLOMPCJKDMCCLFDGJLCOLHIJDCGHIJI = KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC()
    End Function
    Public Function BODPPLPIHGGGAJJNNLDMDNJJKBAAGCNBGKDB() As Double
        BODPPLPIHGGGAJJNNLDMDNJJKBAAGCNBGKDB = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EMLKNIGFDBDDOJJMPIJCAADKLOAAABHBCLNL + KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC()
    End Function

    ' // precise (useful in timing critical areas of threads)
    <System.Security.SuppressUnmanagedCodeSecurity()>
    Private Shared Function QueryPerformanceFrequency(ByRef p0 As Long) As Boolean
        ' Reads the Stopwatch frequency in place of a native query, keeping the ByRef-and-Boolean
        ' shape so callers pass the target field directly.
        p0 = System.Diagnostics.Stopwatch.Frequency
        Return True
    End Function
    <System.Security.SuppressUnmanagedCodeSecurity()>
    Private Shared Function QueryPerformanceCounter(ByRef p0 As Long) As Boolean
        p0 = System.Diagnostics.Stopwatch.GetTimestamp()
        Return True
    End Function


    '// slow
    <System.Security.SuppressUnmanagedCodeSecurity()>
    Public Shared Function DPOMDNINHOFOEJAIAAIDCNEDACPANFFOMCBH() As Integer
        ' Millisecond count since system start as a signed Integer that wraps, so a difference
        ' taken across a wrap comes out negative.
        Return Environment.TickCount
    End Function


    Public Sub JCGNFPGFIEFGDDBBMIAJGKBDHNILLLAPGLKH()
        ' Clears only the frame count; total time, simulation time and the frame ring keep their
        ' values.
        Me.mFrameCount = 0
    End Sub


    Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()

        If (Not (QueryPerformanceFrequency(Me.mFrequency))) Then
            Throw New [Exception]("[CLock]WTF, lacking hi-res (performance) counter?")
        End If
        ' Reallocates the shared counter array, so counters started through any instance are lost.
        ReDim sCounters(1)
        ' //
        '// qpc frequency and counter
        Call QueryPerformanceFrequency(Me.mFrequency)
        ' Seeds the baseline, so the first tick measures its elapsed time from this stamp.
        Call QueryPerformanceCounter(Me.mCurrentCounter)

        '/// init to zero
        Me.mFrameCount = 0

        ' Seeds a nonzero frame duration, so the frames-per-second read gives 100 before the first
        ' tick instead of dividing by zero.
        Me.mElapsed = 1 / 100
        Me.mSimulationElapsed = 1 / 100
        Me.mLastElapsed = 100
        Me.mSimulationTime = 0

    End Sub

    Public Sub EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI()

        ' Moves the baseline to now, so the next tick measures only from this call; otherwise a
        ' 3-second stall would arrive as a single 3-second frame.
        Call QueryPerformanceCounter(Me.mCurrentCounter)
        Me.mLastElapsed = 100

    End Sub
    Public Sub JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG()

        ' Shows a modal message box, which blocks this thread until it is dismissed, before the
        ' reset runs.
        MsgBox("simulation reset attempted")

        Call QueryPerformanceCounter(Me.mCurrentCounter)
        Me.mLastElapsed = 100
        ' Only simulation time restarts; total time and the frame ring are kept.
        Me.mSimulationTime = 0

    End Sub
    Private Function FindCounterIndex(ByVal a As String) As Integer

        ' //make sure that performance has been selected:
        Dim b As Integer
        ' Case-insensitive linear scan from index 1; the first matching name wins.
        For b = 1 To sCounters.GetUpperBound(0)
            If (LCase(a) = LCase(sCounters(b).Name)) Then
                Return b
            End If
        Next b

        ' //not found, so
        b = sCounters.GetUpperBound(0) + 1
        ' An unknown name gets a new slot at the end; the new entry starts uninitialized, so the
        ' first EnsureCounter on it returns False.
        ReDim Preserve sCounters(b)
        sCounters(b).Name = a
        Return b

    End Function
    Public Function JNCDANONOMNENIJDCHDIJOMBJHOBOJDAMGOE(ByVal a As FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA, ByVal b As String) As Single

        Dim e As Integer
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(976)) Then
        Else
            ' //asking by name is slow, so only do this when absolutely necessary

            ' //make sure that performance has been selected:
            For e = 1 To UBound(sCounters)
                ' A matching name forwards to the index overload with the same mode; otherwise a
                ' new entry is appended for the name and that overload runs on it.
                If (LCase(b) = LCase(sCounters(e).Name)) Then
                    Return JNCDANONOMNENIJDCHDIJOMBJHOBOJDAMGOE(a, e)
                End If
            Next

        End If

        ' //not found, so
        e = UBound(sCounters) + 1

        ReDim Preserve sCounters(e)
        sCounters(e).Name = b
        Return JNCDANONOMNENIJDCHDIJOMBJHOBOJDAMGOE(a, e)

    End Function




    Private Function EnsureCounter(ByVal a As Integer) As Boolean

        ' Grows the array when an index past the end is passed, so the index overload can create
        ' slots by number.
        If (a > sCounters.GetUpperBound(0)) Then
            ReDim Preserve sCounters(a)
        End If

        ' First use allocates the sample ring and returns False, letting callers skip a start
        ' stamp that was never taken; later calls return True.
        If (sCounters(a).Initialized = False) Then
            ReDim sCounters(a).Samples(100)
            sCounters(a).Initialized = True
            Return False
        End If

        Return True
    End Function
    Public Sub DPGDKHPJGFPKHNHMKIIAIFELOHPNKMPFIDOP(ByVal a As String)

        Dim b As Integer = FindCounterIndex(a)

        Call EnsureCounter(b)

        sCounters(b).SumTime = 0
        ' The reset puts SampleIndex back to 0, so the next stop writes slot 1.
        ReDim sCounters(b).Samples(100)
        sCounters(b).SampleIndex = 0
        sCounters(b).SampleCount = 0
    End Sub
    Public Sub BMIPJBDBGLMMOMNEBHFNNINMKIBINGODOPCB(ByVal a As String)

        Dim b As Integer = FindCounterIndex(a)
        Call EnsureCounter(b)

        ' EnsureCounter has already run, so a following stop sees an initialized entry and records
        ' a sample.
        Call QueryPerformanceCounter(sCounters(b).StartCount)

    End Sub
    Public Function OMJNNAMAIEFFIDNHPBJANJHOLOPEAJNHLHNA(ByVal a As String) As Single

        Dim b As Integer = FindCounterIndex(a)
        Dim e As Long
        ' Time since the last start without stopping, or 0 on the first use of a name; for
        ' example, a start 20,000 ticks ago at 10,000,000 per second reads 0.002.
        If (EnsureCounter(b)) Then
            Call QueryPerformanceCounter(e)

            Return (e - sCounters(b).StartCount) / mFrequency
        End If

        Return 0
    End Function

    Public Sub POLJIBFJCHOFFOMKHPCJMKMPMACDOIDBCNGN(ByVal a As String)

        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(980)) Then
        Else

            Dim b As Integer = FindCounterIndex(a)
            ' A stop on a name that was never started only initializes it and records nothing.
            If (EnsureCounter(b)) Then

                Call QueryPerformanceCounter(sCounters(b).StopCount)

                ' The index runs from 1 to 100 and wraps to 1, overwriting the oldest sample; the
                ' count caps at 100, so averages cover at most the last 100 intervals.
                sCounters(b).SampleIndex += 1

                If (sCounters(b).SampleIndex > 100) Then
                    sCounters(b).SampleIndex = 1
                End If
                sCounters(b).SampleCount += 1
                If (sCounters(b).SampleCount > 100) Then
                    sCounters(b).SampleCount = 100
                End If

                sCounters(b).Samples(sCounters(b).SampleIndex) = (sCounters(b).StopCount - sCounters(b).StartCount) / mFrequency
                ' SumTime keeps growing across wraps; only a reset clears it.
                sCounters(b).SumTime += sCounters(b).Samples(sCounters(b).SampleIndex)

            End If
        End If

    End Sub
    Public Function FOMCJGEGBOFLACOADFPGMBPLLKKCKIHHBHAI(ByVal a As String) As Single

        Dim b As Integer = FindCounterIndex(a)
        If (EnsureCounter(b)) Then

            ' Last recorded interval, or 0 after a reset and before any stop.
            Return sCounters(b).Samples(sCounters(b).SampleIndex)
        End If

        Return 0
    End Function
    Public Function LBDCAODOFHHCOLBCBHJJGCPLEFCFDAKDBCFD(ByVal a As String) As Single

        Dim b As Integer = FindCounterIndex(a)

        Dim e As Integer
        Dim f As Double = 0
        ' Averages slots 1 to SampleCount, which before a wrap are exactly the filled slots and
        ' after it all 100; samples 0.01, 0.02 and 0.03 give 0.02, and no samples give 0.
        For e = 1 To sCounters(b).SampleCount
            f += sCounters(b).Samples(e)
        Next

        If (sCounters(b).SampleCount > 0) Then
            f /= sCounters(b).SampleCount
        End If

        Return f

    End Function

    Public Function BPDDMHCMMKHCIKOEPCNBLJBPMILLMKOFMEAF(ByVal a As String) As Single

        Dim b As Integer = FindCounterIndex(a)
        Call EnsureCounter(b)
        ' Last interval as a percentage of the external object's frame duration; for example,
        ' 0.004 over 0.016 gives 25.
        Return CSng(sCounters(b).Samples(sCounters(b).SampleIndex) / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed) * 100

    End Function
    Public Function GMFKAAEFDCPDABMBPFMKPLJLKEFDCBCBIDEE(ByVal a As String) As Single

        Dim b As Integer = FindCounterIndex(a)
        ' Average interval as a percentage of this timer's average frame time, whose 0.000001
        ' floor keeps the division finite.
        Return (LBDCAODOFHHCOLBCBHJJGCPLEFCFDAKDBCFD(a) / HDOCEHPOMMFANKBMLBPAPAPHLJANBCFECHIK()) * 100

    End Function
    Public Function JNCDANONOMNENIJDCHDIJOMBJHOBOJDAMGOE(ByVal a As FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA, ByVal b As Integer) As Single

        Dim e As Integer
        Dim f As Double

        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(984)) Then
        Else
            ' The modes that return are queries or resets; the cycle-count mode leaves the Select
            ' and falls through to the stop-recording code below.
            Select Case (a)
                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_SHOW_AS_PERCENT]
                    Return CSng(sCounters(b).Samples(sCounters(b).SampleIndex) / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Elapsed) * 100

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_SHOW_AS_PERCENT_AVG]
                    ' Reuses the average-time mode and divides it by the external object's average
                    ' frame time.
                    Return (JNCDANONOMNENIJDCHDIJOMBJHOBOJDAMGOE(FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_GET_AVG_TIME], b) / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HDOCEHPOMMFANKBMLBPAPAPHLJANBCFECHIK()) * 100

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_RESET]
                    ' "reset"
                    Call EnsureCounter(b)
                    sCounters(b).SumTime = 0
                    ReDim sCounters(b).Samples(100)
                    sCounters(b).SampleIndex = 0
                    sCounters(b).SampleCount = 0
                    Return 0.0

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_GET_SUM_TIME_RESET]
                    ' "reset_sum"
                    '//an absolute reset for return values by cycle count or time
                    Call EnsureCounter(b)
                    ' Restarts only the start stamp; SumTime is kept, so later sum reads add time
                    ' measured from this new start.
                    Call QueryPerformanceCounter(sCounters(b).StartCount)
                    Return 0.0

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_GET_CYCLE_COUNT]
                    ' Falls through to stamp the stop and record a sample, returning 0 rather than
                    ' a count.
                    Exit Select

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_GET_AVG_TIME]
                    f = 0
                    For e = 1 To sCounters(b).SampleCount
                        f += sCounters(b).Samples(e)
                    Next
                    If (sCounters(b).SampleCount > 0) Then
                        f /= sCounters(b).SampleCount
                    End If
                    Return f

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_GET_LAST_TIME]
                    Return sCounters(b).Samples(sCounters(b).SampleIndex)

                Case FrameTimer.FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA.[RDTSCCNTR_GET_SUM_TIME]
                    Dim cur As Long
                    Call QueryPerformanceCounter(cur)
                    ' Recorded intervals plus the time running since the last start; for example,
                    ' SumTime 0.5 with 0.1 s running gives 0.6.
                    Return sCounters(b).SumTime + ((cur - sCounters(b).StartCount) / mFrequency)

                Case Else
                    ' Any other mode is reported through the external handler with the code "2.10"
                    ' and yields 0.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("2.10", Nothing)
                    Return 0
            End Select

            ' First use of the entry only initializes it and records nothing.
            If (Not (EnsureCounter(b))) Then
                Return 0
            End If
            Call QueryPerformanceCounter(sCounters(b).StopCount)
            sCounters(b).SampleIndex += 1
            If (sCounters(b).SampleIndex > 100) Then
                sCounters(b).SampleIndex = 1
            End If
            sCounters(b).SampleCount += 1
            If (sCounters(b).SampleCount > 100) Then
                sCounters(b).SampleCount = 100
            End If
        End If

        ' Stores the interval in the current slot and adds it to the running sum, as the named
        ' stop method does.
        sCounters(b).Samples(sCounters(b).SampleIndex) = (sCounters(b).StopCount - sCounters(b).StartCount) / mFrequency
        sCounters(b).SumTime += sCounters(b).Samples(sCounters(b).SampleIndex)

        Return 0

    End Function

    Public Function CDDMKEPIOKEAJGFLODCPKCLLIDPFMNAHJFPH() As Single
        If (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG) Then
            ' Frames per second as the reciprocal of the last frame duration, so 0.02 s gives 50;
            ' the flag switches to the last non-held duration.
            Return 1 / mSimulationElapsed
        End If
        Return 1 / mElapsed
    End Function

    Public Sub HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(ByVal a As Boolean)

        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(988)) Then
        Else
            mPreviousCounter = mCurrentCounter
            Call QueryPerformanceCounter(mCurrentCounter)
            ' Seconds since the previous tick or the last baseline reset; for example, 166,667
            ' ticks at 10,000,000 per second gives about 0.0167.
            mElapsed = (mCurrentCounter - mPreviousCounter) / mFrequency
            mFrameCount += 1
            mLastElapsed = mElapsed
            mElapsedGlobal = mElapsed
            mTotalTime += mElapsed
            mFrameTimeIndex += 1
            ' Same wrap-at-100 and cap-at-100 ring rule as the named counters.
            If (mFrameTimeIndex > 100) Then
                mFrameTimeIndex = 1
            End If
            mFrameTimeCount += 1
            If (mFrameTimeCount > 100) Then
                mFrameTimeCount = 100
            End If
            ' Relies on the constructor's allocation; slot 0 is never written.
            mFrameTimes(mFrameTimeIndex) = mElapsed
            ' Simulation time advances only when the argument is False and the external check
            ' returns False; otherwise mSimulationElapsed keeps its last non-held value.
            If (Not a AndAlso Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIMOIPHPNIPKEJCDPLJLPJHJNOFMEIDFDAF.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ()) Then
                mSimulationTime += mElapsed
                mSimulationElapsed = mElapsed
            End If
        End If

    End Sub

    Public Function GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI() As Double
        Dim a As Long
        Call QueryPerformanceCounter(a)
        ' Raw timestamp in seconds; only the difference between two readings is meaningful.
        Return a / mFrequency
    End Function

    Public Function HDOCEHPOMMFANKBMLBPAPAPHLJANBCFECHIK() As Single
        Dim a As Double
        Dim b As Integer = 0
        a = 0
        ' Averages the filled ring slots; for example, frames of 0.016 and 0.018 give 0.017.
        For b = 1 To mFrameTimeCount
            a += mFrameTimes(b)
        Next
        If (mFrameTimeCount > 0) Then
            a /= mFrameTimeCount
        End If
        ' With no frames recorded, the average is raised to 0.000001, so callers dividing by it
        ' get a large finite value instead of a division by zero.
        If (a = 0) Then
            a = 0.000001
        End If
        Return a
    End Function

    Public ReadOnly Property FrameCount() As Integer
        Get
            Return mFrameCount
        End Get
    End Property

    Public Function KNOHOBKPBFKPNDGEMOPCIHMABLOGALKBMCOC() As Double
        ' Sum of all tick durations since construction; none of this class's reset methods clear
        ' it.
        Return mTotalTime
    End Function

    Public Function GIEDNEPNOBFLPAGLPPPNJLMEFKLDDPNLICMC() As Double
        Return mSimulationTime
    End Function

    Public ReadOnly Property Elapsed() As Single
        Get
            Return mElapsed
        End Get
    End Property

    Public ReadOnly Property ElapsedGlobal() As Single
        Get
            Return mElapsedGlobal
        End Get
    End Property

    Public Function OHMOPAPDKGPMNMLCENJHHBDPMGMJMKDHALOH() As Double
        ' Wall-clock seconds since construction based on Now, so unlike the Stopwatch-based values
        ' it follows changes to the system clock.
        Return (Now - CGHMMDJIENAOFBPNBIAHDONHFDBEKNOBJKAJ).TotalSeconds
    End Function

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        CGHMMDJIENAOFBPNBIAHDONHFDBEKNOBJKAJ = Now
        ' Init sets the frequency and the baseline counter, and the frame ring is allocated right
        ' after, so ticking needs the whole constructor to have run.
        CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
        ' 101 slots, indices 0 to 100, matching the 1-to-100 ring.
        ReDim mFrameTimes(100)
    End Sub

End Class
End Namespace
