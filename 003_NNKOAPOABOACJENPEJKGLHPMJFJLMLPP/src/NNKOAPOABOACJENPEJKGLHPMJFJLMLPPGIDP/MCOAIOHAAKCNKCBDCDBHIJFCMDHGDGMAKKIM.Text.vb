' The drop-down's text and selection under the names its callers use (the readable members are in
' MCOAIO….vb): shown text set and read, an entry chosen by id from code, the chosen entry.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
        Public Sub IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(ByVal text As String)
            Custom_Dropdown_Text = text
        End Sub

        Public Function MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK() As String
            Return Custom_Dropdown_Text
        End Function

        Public Sub ACEMFCGDMHJAKHIDEMDEJLNCMJIBEGMGBFEK(ByVal id As String)
            Custom_Dropdown_Select_Item(id)
        End Sub

        Public Function MNCGBEGEPMGBGJMPLEMBDANOBEBOMNJNMOGO() As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
            Return Custom_Dropdown_SelectedItem
        End Function
    End Class
End Namespace
