' Keeps frame rates in a 101-slot ring and refreshes their mean and standard deviation over
' roughly the latest second. AddFrameTime stores each rate and calls UpdateStatistics, which then
' gathers recent samples with CollectRecent. Reset allocates both arrays, so it must run before
' the first AddFrameTime; the constructor does this.
Imports MathLib

Namespace Util
Public Class FrameRateCounter

    Private sampleIndex As Integer
    ''' <summary>
    ''' Indices run from 0 to MaxIndex, giving 101 slots; a 0 marks a slot not written since Reset.
    ''' </summary>
    Private samples() As Double
    Private sampleCount As Integer
    Private Const MaxIndex As Integer = 100
    Private wrapped As Boolean
    Private meanRate As Double
    Private rateDeviation As Double
    Private Const UpdateInterval As Integer = 1
    Private lastUpdate As Double
    Private recentSamples() As Double
    Private recentCount As Integer

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        Reset()
    End Sub
    ''' <summary>
    ''' Walks back from the newest sample, copying rates and summing their reciprocals (frame
    ''' times). It stops when the sum exceeds a or when it reaches a 0 slot. This runs only when the
    ''' call with 1404 returns False; otherwise the old recent data stays.
    ''' </summary>
    Private Sub CollectRecent(ByVal a As Single)
        Dim t As Double
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1404) Then
            recentCount = 0
            For i = sampleIndex - 1 To 0 Step -1
                If samples(i) = 0.0 Then
                    Return
                End If
                recentSamples(recentCount) = samples(i)
                t += 1.0 / samples(i)
                recentCount += 1
                If t > a Then Return
            Next
            ' Older part of the ring: with sampleIndex = 3, slots 2, 1 and 0 are read first, then
            ' slots 100 down to 3.
            For i = MaxIndex To sampleIndex Step -1
                If samples(i) = 0.0 Then
                    Return
                End If
                recentSamples(recentCount) = samples(i)
                t += 1.0 / samples(i)
                recentCount += 1
                If t > a Then Return
            Next
        End If
    End Sub

    Private Sub UpdateStatistics()
        ' Recomputes only after more than 1 second, so the values from GetMean and GetDeviation
        ' can be up to that old.
        If Timing.Clock.SecondsSince(lastUpdate) > 1 Then
            CollectRecent(1)
            meanRate = MathLib.Statistics.Mean(recentSamples, recentCount)
            rateDeviation = MathLib.Statistics.StandardDeviation(recentSamples, recentCount)
            lastUpdate = Timing.Clock.CurrentTime()
        End If
    End Sub

    Public Function GetDeviation() As Double
        Return rateDeviation
    End Function
    Public Function GetMean() As Double
        Return meanRate
    End Function
    Public Function GetCurrent() As Double
        Dim lastIndex As Integer = sampleIndex - 1
        ' Before any frame, this reads slot 100, which still holds 0.
        If lastIndex < 0 Then lastIndex = MaxIndex
        Return samples(lastIndex)
    End Function
    Public Sub AddFrameTime(ByVal a As Double)
        ' Stores a rate, not a time: 0.02 is kept as 50.
        samples(sampleIndex) = 1.0 / a
        sampleIndex += 1
        If wrapped = False Then
            sampleCount = sampleCount + 1
        End If
        ' The index reaches MaxIndex before wrapping, so all 101 slots are used.
        If sampleIndex > MaxIndex Then
            sampleIndex = 0
            wrapped = True
        End If
        UpdateStatistics()
    End Sub

    Public Sub Reset()
        ReDim samples(MaxIndex)
        sampleIndex = 0
        wrapped = False
        ReDim recentSamples(MaxIndex)
    End Sub

End Class

End Namespace
