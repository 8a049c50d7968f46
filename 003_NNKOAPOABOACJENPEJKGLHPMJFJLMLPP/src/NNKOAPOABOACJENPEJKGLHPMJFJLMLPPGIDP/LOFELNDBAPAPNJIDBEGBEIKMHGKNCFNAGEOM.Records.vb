' The loaded record a body was filled from: the loader writes the body index into the record
' (DPBIOI…), so this finds the record by it; 0 (no record: slot 0 is never loaded) when none has it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM
        Private Function NNKKFNKOGDGEFCGEIGCGIIGMHFPLAFDPGINJ(ByVal bodyIndex As Integer) As Integer
            If CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG Is Nothing Then Return 0
            For i As Integer = 1 To CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG.GetUpperBound(0)
                If CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(i).NDNENMPPEPCJHCLOIECGDAGAACGEOOHANPMI AndAlso CBAHIJNBNBCBAILBDAENLPPLMNACBPPPAHKG(i).DPBIOIGAMCAMGKIJAFHHGMBGBIIOOOJNDEIG = bodyIndex Then Return i
            Next
            Return 0
        End Function
    End Class
End Namespace
