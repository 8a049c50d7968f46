' Readable label texts of the options windows, named as their callers use them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class SquidLabels
        ' The graphics options' ambient slider description: the label text its name gives.
        Public Const ShadowMapping As String = "Shadow Mapping"
    End Class
End Namespace
