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
            ' Their ranges: up to twice each reset value (BMBMHLFO…: segments 10, mass 0.1, friction 10, stiffness 1 and
            ' its multiplier 3), from the least the rope takes: 1 whole segment (IMNBCKJ…), 0 for the others.
            sldSegments.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(1, 20) : sldMass.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 0.2)
            sldInterFriction.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 20) : sldStiff.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 2)
            sldStiffMult.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 6)
            SetStrings()
        End Sub
    End Class
End Namespace
