' The number box's events under the names its callers' handlers use: a value entered (Return; its
' handlers read the text box, as with a lost focus), an edit finished (Return, Tab or Escape: refresh from it), and its pop-up list choice.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Public Event LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF(ByVal sender As Object)
        Public Event HJDNDPNIHJBOBMDCJFPFDMDLDAMJKHNJBGAG(ByVal sender As Object)
        Public Event BEGDFMIHJFGDABHMHMNCKCHOOPOBHGFKBMKP(ByVal args As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)

        Private Sub OnEntered(ByVal sender As Object) Handles Me.FIDCBLGDPHOGKBFEKGLBHINJFNFFHAANHIKA
            RaiseEvent LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF(_TextBOX)
        End Sub

        Private Sub OnEditDone(ByVal sender As Object) Handles Me.NLJHIFGPNOILOJELLDHEJCCHNDGFMJHJKDCK
            RaiseEvent HJDNDPNIHJBOBMDCJFPFDMDLDAMJKHNJBGAG(sender)
        End Sub

        Private Sub OnPopupChoice(ByVal args As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles Me.GILFMKGFFDPHNCMMHEAMAIOHAEMGHEKCGGKK
            RaiseEvent BEGDFMIHJFGDABHMHMNCKCHOOPOBHGFKBMKP(args)
        End Sub
    End Class
End Namespace
