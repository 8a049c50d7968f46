' The orbit panel's enabled state, and whether its controls may be enabled again (a valid body).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class DBOANKLKILIAACLMNNKHJCANJMDCLBGNGLPL
    Private MEEGBEIIIODJJGMEPIFEPICJNDBNNINMBOOJ As Boolean = True

    Private Function KINBIMEKPAFHPAOHBIJEIDNCAPGJLPFKGPCK() As Boolean
        Return objectValid
    End Function
End Class
End Namespace
