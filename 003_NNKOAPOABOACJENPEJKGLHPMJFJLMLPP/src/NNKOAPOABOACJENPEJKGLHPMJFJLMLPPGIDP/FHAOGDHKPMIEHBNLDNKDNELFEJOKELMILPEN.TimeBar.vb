' The time bar (play/pause, step, reset, time step, real-time ratio and gravity boxes) the GUI root holds.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
        Public ReadOnly TimeBar As New JLHEMOFEKLCGOKFCKBKOJFLBJIEHDKKOHKPF
    End Class
End Namespace
