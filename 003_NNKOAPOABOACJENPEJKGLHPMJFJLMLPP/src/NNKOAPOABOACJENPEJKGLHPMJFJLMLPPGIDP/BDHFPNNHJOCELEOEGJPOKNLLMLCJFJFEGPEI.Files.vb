Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI
    ' How a loaded catalogue joins the one in memory: added at the end, or matched entries replaced.
    Public Enum BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG
        Append
        Merge
    End Enum
End Class
End Namespace
