Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
    ' Handles the touching pairs the gravity step queued (KDIIAC…): the heavier body of each pair
    ' takes in the lighter one with their common momentum, mass and volume, after the impact
    ' effects are started; the lighter body leaves the simulation.
    Public Sub HandleCollisions()
        For n As Integer = 1 To BIGIEACELFAJOGGCEHEBLGKADJCMKFEGCIJP
            Dim a As Integer = OMBAKHKFLDKOEPNHJPJJKFIGINBFOHEOLAAK(n).KENJHAEBCHBBAOAMKLKNEFPIOFPPBGCKJFMP, b As Integer = OMBAKHKFLDKOEPNHJPJJKFIGINBFOHEOLAAK(n).IHLJJEBPDOKKANAJNPPJHKHLIEAKMCFOMGJK
            If Not (Active(a) AndAlso Active(b)) Then Continue For
            If Math.Abs(Bodies()(a).Mass) < Math.Abs(Bodies()(b).Mass) Then
                Dim t As Integer = a : a = b : b = t
            End If
            Dim ba As Body = Bodies()(a), bb As Body = Bodies()(b)
            Dim between As VectorMath.DVector3 = (bb.Position - ba.Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
            ' Impact speed: the relative speed, counted fully head-on (0 or 180 degrees between the
            ' relative motion and the line of centres) and not at all grazing (90 degrees).
            Dim rel As VectorMath.DVector3 = bb.Velocity - ba.Velocity
            Dim angle As Double = Math.Acos(Math.Max(-1, Math.Min(1, rel.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN().FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(between)))) * 180 / Math.PI
            Dim speed As Double = rel.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() * Math.Abs(angle - 90) / 90
            Dim total As Double = ba.Mass + bb.Mass
            ' The effects start at the point of contact on the heavier body's surface, with the impact
            ' speed squared times the reduced mass ma mb / (ma + mb) as their strength.
            KCELGADOLGGJHHPIMDIGLPGCGJFHNHAJLBNF(speed, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KNFLJFAHLAGHJGBACPOEBGLIGNFAPFJJHGFP(ba.Position, bb.Position, ba.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK), speed * speed / (1 / ba.Mass + 1 / bb.Mass), a, b)
            If total <> 0 Then
                ba.BABPNCGGDJCLNEELDOCKAPLFCFJBCFGLKIKG = (ba.LLDPHPKPFGIHGIDJCHLIJDNDDCCGCBNAMLAK() + bb.LLDPHPKPFGIHGIDJCHLIJDNDDCCGCBNAMLAK()) / total - ba.Velocity
                ' Volumes add; the density then follows from the new mass and radius.
                If ba.Mass <> 0 AndAlso bb.Mass <> 0 Then ba.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = (ba.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK ^ 3 + bb.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK ^ 3) ^ (1 / 3)
                ba.Mass = total
                bb.Mass = 0
            End If
            ba.NGEICOLOMAGFGECLGNFABAMJFMKMMJDAPIGA(Nothing)
            ba.IGOJDGFLHANLOHHLOOEPIBNPMOKEJIOMLHLE()
            bb.IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
        Next
    End Sub
End Class
End Namespace
