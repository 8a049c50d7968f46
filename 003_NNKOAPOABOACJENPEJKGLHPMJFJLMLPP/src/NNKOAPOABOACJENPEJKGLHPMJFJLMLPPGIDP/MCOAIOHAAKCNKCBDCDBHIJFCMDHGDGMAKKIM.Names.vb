' The drop-down's events under the names its callers' handlers use: selection changed (text changed),
' an entry picked from its pop-up list (every pick), its side button clicked, its bookmark control used.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
        Public Event GAGJCMNCPEEHIJKKHDILEIFFHGOFKBMJPGGI(ByVal item As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
        Public Event BEGDFMIHJFGDABHMHMNCKCHOOPOBHGFKBMKP(ByVal item As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
        Public Event KIIJNCPKBFJGOFMBMGGEFNOECNBMBPDDCLEO()
        Public Event POOGCGBFJMHOMEHOOCDEPPFPJEOMMCCNHPLP()

        Private Sub OnIndexChanged(ByVal item As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles Me.Custom_Dropdown_IndexChanged
            RaiseEvent GAGJCMNCPEEHIJKKHDILEIFFHGOFKBMJPGGI(item)
        End Sub

        Private Sub OnPopupChoice(ByVal item As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles Me.PopupValueChanged
            DropDownWindow_DropDown_IndexChanged(item)
            RaiseEvent BEGDFMIHJFGDABHMHMNCKCHOOPOBHGFKBMKP(item)
        End Sub

        Private Sub OnSideButton() Handles Me.SideButtonClicked
            RaiseEvent KIIJNCPKBFJGOFMBMGGEFNOECNBMBPDDCLEO()
        End Sub

        Private Sub OnBookMark(ByVal value As String, ByVal direct As Boolean) Handles Me.BookMark
            RaiseEvent POOGCGBFJMHOMEHOOCDEPPFPJEOMMCCNHPLP()
        End Sub
    End Class
End Namespace
