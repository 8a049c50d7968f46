' The readable-named option check box of the other version's option windows, joined to the program's
' labelled check box (IGMOBLMP…); it stands outside any namespace, as its callers live in several.
Public Class OptionCheckBox
    Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO

    Public Event CheckedChanged(ByVal sender As Squid.Control)

    Private Sub OnChecked(ByVal sender As Squid.Control) Handles Me.JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC
        RaiseEvent CheckedChanged(sender)
    End Sub

    Public Sub SetLabels(ByVal text As String, Optional ByVal hint As String = "")
        SetText(text, hint)
    End Sub
End Class
