' The rope pop-up's five sliders and two buttons, which nothing else makes, in a column with their texts.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class BPLLEFBHNBECBJGJKBPOFGIILOIKGLCNPDID
        Public Sub New()
            sldMass = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : sldInterFriction = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            sldStiff = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH : sldStiffMult = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            sldSegments = New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            cmdMake = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL : cmdResetDefaults = New DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
            Panels.Stack(Me, 200, sldSegments, sldMass, sldInterFriction, sldStiff, sldStiffMult, cmdMake, cmdResetDefaults)
            For Each s In {sldSegments, sldMass, sldInterFriction, sldStiff, sldStiffMult}
                s.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() ' the slider's own set-up: its bar, 100 by 20
            Next
            SetStrings()
        End Sub
    End Class
End Namespace
