' The mass/radius/density section's three number boxes, which nothing else makes, and its starting lock
' order: the three ranks hold distinct properties (mass, radius, density) as SetLock's reordering needs.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class PMPALGKIFJLIKJHBOEGJJNDFCAKOHNENEGJL
        Public Sub New()
            Mass = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            Radius = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL With {.Position = New Squid.Point(0, 25)}
            Density = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL With {.Position = New Squid.Point(0, 50)}
            Controls.Add(Mass)
            Controls.Add(Radius)
            Controls.Add(Density)
            SecondaryProperty = DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED.Radius
            TertiaryProperty = DCBNIDEGHPMFEFLMLNHFPNJFFJGBGAOBDCED.Density
        End Sub
    End Class
End Namespace
