' The simulation clock's members under the names the world's callers use (the world's clock, EDJLKJ….POFBEF…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class SimulationClock
    Public Function MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() As Double
        Return simtimesec
    End Function

    Public Function OHAECBFANNFMKJDCDJMFGHGOJABMAOJHBDHG() As Double
        Return simtimesec
    End Function

    Public Function EJMFPCOIBCEIBNBFBJKOCOPBPDFCNCKJNJPP() As Double
        Return simtimeday
    End Function

    ' The time step: simulated seconds per step.
    Public Function OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH() As Double
        Return nomtime
    End Function

    Public Sub EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(ByVal value As Double)
        nomtime = value
    End Sub

    Public Function DGCLNDGDOPICBBBIONLMHNIEEEBGHHBOPGNH() As String
        Return TimeAsString
    End Function

    ' Back to the start: no time gone, the date at 1 January 2000 (what simtimesec counts from).
    Public Sub PLOCEDLHGFMLCDOLLHOMECCEMGGNHADJODDP()
        Initialize()
        SetStart(New Date(2000, 1, 1).ToString())
    End Sub
End Class
End Namespace
