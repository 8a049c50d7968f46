' The free particle cloud's source (DustGroup.BOMPMAJB… in Awesomium.xs.vb): how many particles (1000 times
' the particle factor, as the sphere cloud counts them), and a sampler the builder calls until it accepts a
' point: a random point of the cube around the origin, accepted when it lies in the ball whose radius is the
' camera's distance from the origin (so the cloud fills the view); accepted particles start at rest.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM
    Private cloudPoint As VectorMath.DVector3

    Public Function OHFIACMJKKPCDONCLMCKNLKPGNKBGPHDHHON() As Integer
        Return CInt(CSng(1000! * DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.OEJJJHEBGCFGDBEDNHLPKCAGJDMJLKDNNMHC))
    End Function

    Public Function OKOIEBFOCDLOAAHDCPLMAGHLCBFMOCLIMCPL() As Boolean
        Dim p As New VectorMath.DVector3(Rnd() * 2 - 1, Rnd() * 2 - 1, Rnd() * 2 - 1)
        If p.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() > 1 Then Return False
        cloudPoint = p * Math.Max(1, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.Position.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
        Return True
    End Function

    Public Function PJDNANMIAHCLLOANPNIMEDDKMIDKJLLOGJFC() As VectorMath.DVector3
        Return cloudPoint
    End Function

    Public Function BIKFCJBOBOAMGAGGBNHMKNBMAEIKFBACGOKE() As VectorMath.DVector3
        Return New VectorMath.DVector3(0R, 0R, 0R)
    End Function
End Class
End Namespace
