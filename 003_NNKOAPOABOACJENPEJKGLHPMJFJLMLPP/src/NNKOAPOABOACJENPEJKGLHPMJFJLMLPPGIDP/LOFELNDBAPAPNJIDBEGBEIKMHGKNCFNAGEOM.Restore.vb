' Steps of the saved-game restore (BOEPIN…) and of the record loader (GNGFEM…, called with the record
' index) that the code shows only by their calls: no caller passes or reads anything more.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM
    Private Sub CDGGNOFAACLCMONEKNEHFKCIBLCHHKNHNNJE()
    End Sub

    Private Sub IOBKEIOCKFHHGEGKLGDAMEGAALDLBCHFOJHL()
    End Sub

    Private Sub APFMDMNADAKMFDHIBLODKCMGDFKGPHLEKJCN()
    End Sub

    Private Sub BOGKGNCBGHIJNKMNHMJKKPIMMMLKLBHGGKFH()
    End Sub

    Private Sub PFHHEPGENPOBFNGLEHDOGJIICDOPNNEJDBEH(ByVal recordIndex As Integer)
    End Sub
End Class
End Namespace
