' The value controls' base members under the names their callers use (the file beside this one
' defines them under readable names): hints, the info button, shown and usable.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA
        Public Sub BGCHLFODAJMKNMIBHBFPOPIFEPCJFMALOBCP(ByVal hint As String, Optional ByVal secondaryHint As String = "")
            SetDebugText(hint, secondaryHint)
        End Sub

        Public Function PKCPANBKBEOKBNCJOCGNPJMEDNIMHEOLFHGJ(ByVal value As String) As Squid.Control
            Return ShowInfoButton(value)
        End Function

        Public Function FFCEICHGOMJICBPIGHGGDLOAPEAKDFKNEFMG() As Squid.Control
            Return _iNfo
        End Function

        Public Sub CLGBPNEMPNGMJIBHCDECPPOHAKCBDOBCCDED(ByVal hint As String, ByVal secondaryHint As String)
            SetInfoDebugText(hint, secondaryHint)
        End Sub

        ' The side button with the given picture, left of the control.
        Public Sub JAAHLEKCNFCEANJFLIODKEGGOIFOKFDHJKDK(ByVal picture As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
            ShowSideButton(picture)
        End Sub

        Public Sub DFIHOMGOPINLLMPLHDFCGOKBIJBFFCFMHDLI(ByVal shown As Boolean)
            Visible = shown
        End Sub

        Public Sub HBBELBOEEKIEJBNDHPGIBFPAJNANFFBODKCH(ByVal usable As Boolean)
            Enabled = usable
        End Sub
    End Class
End Namespace
