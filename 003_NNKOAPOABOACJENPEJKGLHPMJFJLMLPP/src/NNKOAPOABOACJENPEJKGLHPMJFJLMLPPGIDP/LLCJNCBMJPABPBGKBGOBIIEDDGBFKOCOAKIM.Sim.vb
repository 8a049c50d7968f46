Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Simulated time: seconds since 1 January 2000, advanced by the time step once per running frame.
Partial Public Class LLCJNCBMJPABPBGKBGOBIIEDDGBFKOCOAKIM
    ' What a named profiling counter reports.
    Public Enum FKMKIPLFAPFLBPFFMCLMCLCLJDFFPBBKOOHA
        RDTSCCNTR_RESET
        RDTSCCNTR_GET_CYCLE_COUNT
        RDTSCCNTR_GET_LAST_TIME
        RDTSCCNTR_GET_AVG_TIME
        RDTSCCNTR_GET_SUM_TIME
        RDTSCCNTR_GET_SUM_TIME_RESET
        RDTSCCNTR_SHOW_AS_PERCENT
        RDTSCCNTR_SHOW_AS_PERCENT_AVG
    End Enum

    Private mSimSeconds As Double
    Private mTimeStep As Double = 1.0

    Public Function MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() As Double
        Return mSimSeconds
    End Function

    ' Simulated seconds per step.
    Public Function OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() As Double
        Return mTimeStep
    End Function

    Public Sub EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(ByVal value As Double)
        mTimeStep = value
    End Sub

    Public Sub AdvanceSimulationTime()
        mSimSeconds += mTimeStep
    End Sub

    ' Back to the start date.
    Public Sub PLOCEDLHGFMLCDOLLHOMECCEMGGNHADJODDP()
        mSimSeconds = 0
    End Sub

    ' The simulated date and time as text.
    Public Function DGCLNDGDOPICBBBIONLMHNIEEEBGHHBOPGNH() As String
        Dim start As New DateTime(2000, 1, 1)
        Dim days As Double = mSimSeconds / 86400.0
        If Math.Abs(days) < (DateTime.MaxValue - start).TotalDays - 1 AndAlso days > -(start - DateTime.MinValue).TotalDays + 1 Then Return start.AddSeconds(mSimSeconds).ToString("yyyy-MM-dd HH:mm:ss")
        Return CStr(Math.Floor(2000 + days / 365.25))
    End Function

    Public Function OHAECBFANNFMKJDCDJMFGHGOJABMAOJHBDHG() As Double
        Return mSimSeconds
    End Function

    ' Simulated days.
    Public Function EJMFPCOIBCEIBNBFBJKOCOPBPDFCNCKJNJPP() As Double
        Return mSimSeconds / 86400.0
    End Function

    ' Simulated seconds per real second.
    Public ReadOnly Property ScaleToRealTimeRatio() As Double
        Get
            Return mTimeStep / Math.Max(CDbl(Elapsed), 0.000001)
        End Get
    End Property
End Class
End Namespace
