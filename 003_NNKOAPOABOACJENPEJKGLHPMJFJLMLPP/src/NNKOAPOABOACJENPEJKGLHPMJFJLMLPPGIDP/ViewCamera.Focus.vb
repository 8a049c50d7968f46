' The camera's saved focus (the "focus" element of ViewCamera.State): the name of the body it follows, in the form the
' loader looks it up by (BodyList.DHKMIPCO…), or empty when it follows none.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class ViewCamera
        Public Function KBMFAEOBCNMLBKJABFOGNGNCDAONHHILFGGA() As String
            If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN) Then Return ""
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(PKNJHFGMEFJMNDIAEFFABMBPJEHHNCDFICNN).LHNAAKABJCFPOLLFELEOIPAHDEPIBHCLCOPA
        End Function

        ' Frames body first as seen from body second (the frame task of InputHelpers.Cancel passes the body it names and the
        ' followed body): the camera's two-body framing, HCINDCAD….
        Public Sub HDEIEAAHKHNBIEEKOJMNLCOAGMIAJPJOPLOM(ByVal first As Integer, ByVal second As Integer)
            HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(first, second)
        End Sub
    End Class

    ' Camera tracking modes, passed as the neighbour rank to BPPEFJLP…; FPS is the default view, the rank the other
    ' default-view callers pass (LOFELNDB….vb:69-87).
    Public Enum ENGINE2_CAMERATRACKINGMODE
        FPS = 7
    End Enum
End Namespace
