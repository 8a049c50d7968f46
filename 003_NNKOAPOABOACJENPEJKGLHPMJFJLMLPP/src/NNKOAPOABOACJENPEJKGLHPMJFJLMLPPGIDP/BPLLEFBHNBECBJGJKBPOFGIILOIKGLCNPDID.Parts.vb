' The rope pop-up's five sliders and two buttons, which nothing else makes, in a column with their texts.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class BPLLEFBHNBECBJGJKBPOFGIILOIKGLCNPDID
        Public Sub New()
            sldMass = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : sldInterFriction = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            sldStiff = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : sldStiffMult = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            sldSegments = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            cmdMake = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL : cmdResetDefaults = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            Dim y = 5
            For Each c As Squid.Control In {sldSegments, sldMass, sldInterFriction, sldStiff, sldStiffMult, cmdMake, cmdResetDefaults}
                c.Position = New Squid.Point(5, y)
                c.Size = New Squid.Point(190, 20)
                Controls.Add(c)
                y += 25
            Next
            Size = New Squid.Point(200, y + 5)
            SetStrings()
        End Sub
    End Class
End Namespace
