' The mass/radius/density section's three number boxes, which nothing else makes, and its starting lock
' order: the three ranks hold distinct properties (mass, radius, density) as SetLock's reordering needs. Each
' box's step and entry events go to the section's handlers, which pick the box by the name of its text box. The
' object-properties tab stacks them with the section's other parts.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        Public Sub New()
            Mass = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            Radius = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            Density = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            SecondaryProperty = DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED.Radius
            TertiaryProperty = DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED.Density
            Dim keys = {188452, 188464, 188480}, boxes = {Mass, Radius, Density}
            For i = 0 To 2
                boxes(i).GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(keys(i))
                AddHandler boxes(i).IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE, AddressOf PropertyBox_ValueChanged
                AddHandler boxes(i).LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF, AddressOf PropertyBox_Entered
            Next
        End Sub
    End Class
End Namespace
