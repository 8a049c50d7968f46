' A plain holder with no logic: a public engine colour field and a public Boolean flag.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class BJOMGKBFMCOJNICCHJBLEPEAMJMEDBIJILHK
    Public Sub New()
    End Sub
    Public GINFJEKOKMHLJBHJBAGGACAEHIKELGJIJLNP As MTV3D65.TV_COLOR
    Public ECEJBFKFOIHBHHOACNPEHEEEEKGPEGNEOBPO As Boolean

End Class
End Namespace
