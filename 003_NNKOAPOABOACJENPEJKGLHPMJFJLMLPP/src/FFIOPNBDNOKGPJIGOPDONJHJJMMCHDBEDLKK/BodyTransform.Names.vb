' The body-relative point and matrix helpers under the names their callers (camera, body, anchors) use.
Imports MTV3D65
Imports Vec = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Namespace FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK
Partial Public Class ONGLPLEPMIEFFLFLAIAAFIKHOFLJJGJDFMNA
    Public Shared Function HINHIMDIGHDJJPGMJKPCIMHPMNFMLKKGKIBP(ByVal bodyIndex As Integer, ByVal localMatrix As TV_3DMATRIX) As Vec
        Return RelativePointOnBody(bodyIndex, localMatrix)
    End Function
    Public Shared Function GEOLNOCFBIKPBJCIJNOHFPCKLKEBPNLHMCPB(ByVal bodyIndex As Integer, ByVal localMatrix As TV_3DMATRIX, ByVal distance As Double) As Vec
        Return RelativePointAtDistance(bodyIndex, localMatrix, distance)
    End Function
    Public Shared Function NDIDFCPHJNBBHBAGPNOMENACKCNDKLINBDGN(ByVal bodyIndex As Integer, ByVal target As Vec) As TV_3DMATRIX
        Return GetLocalMatrix(bodyIndex, target)
    End Function
End Class
End Namespace
