' The dust groups' mesh refresh (each group's OIHJFE…), which the world's per-frame update runs
' whether or not time goes on; the frame step's dust pass (HBDJNK…) moves the particles first.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class DustGroups
        Public Sub OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
            For Each g As DustGroup In Owned(-1)
                g.OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
            Next
        End Sub
    End Class
End Namespace
