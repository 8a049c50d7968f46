Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' The frame clock's named profiling counters (the simulated time is the world's SimulationClock).
Partial Public Class FrameTimer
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
End Class
End Namespace
