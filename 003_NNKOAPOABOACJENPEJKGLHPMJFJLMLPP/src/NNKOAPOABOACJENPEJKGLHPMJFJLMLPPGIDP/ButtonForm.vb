' Declares the ButtonForm class here with an empty body and no members.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ButtonForm

End Class
End Namespace
