' The check box's members under the names its callers use (the file beside this one defines them
' under readable names).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        Public Function AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP() As Boolean
            Return Checked
        End Function

        Public Sub AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(ByVal value As Boolean)
            SetChecked(value)
        End Sub

        Public Sub POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(ByVal value As Boolean)
            Checked = value
        End Sub

        Public Sub MKNFOGGCCFGANMJMJPDMELNHAGDNCLJKAIKE(ByVal value As Boolean)
            Me.Value = value
        End Sub

        ' Lays the box and label out for the current size.
        Public Sub KAFMGAJEALKHONGCHANBBJAPKDNGHMNJCELH()
            Resize(Me)
        End Sub

        Public Sub IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(ByVal text As String, Optional ByVal tip As String = "")
            SetText(text, tip)
        End Sub
    End Class
End Namespace
