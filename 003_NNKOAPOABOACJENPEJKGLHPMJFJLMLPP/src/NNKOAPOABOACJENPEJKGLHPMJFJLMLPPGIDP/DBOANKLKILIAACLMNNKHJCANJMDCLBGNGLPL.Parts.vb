' The orbit section's element boxes under the names its handlers compare: the five sliders (their change handler
' picks the element by the slider's name) and the axis box, whose entered value goes to the entry handler (it picks
' the element by its text box's name). The object-properties tab places them with the section's other parts.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class DBOANKLKILIAACLMNNKHJCANJMDCLBGNGLPL
        Public Sub New()
            Dim sliders = {New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH, New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH, New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH, New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH, New MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH}
            Dim keys = {192880, 192890, 192900, 192912, 192924}
            For i = 0 To 4
                sliders(i).Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(keys(i))
            Next
            oeEcc = sliders(0) : oeInc = sliders(1) : oePeri = sliders(2) : oeNode = sliders(3) : oeMean = sliders(4)
            oeAxis = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            oeAxis.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(192776)
            AddHandler oeAxis.LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF, AddressOf ValueEntered
        End Sub
    End Class
End Namespace
