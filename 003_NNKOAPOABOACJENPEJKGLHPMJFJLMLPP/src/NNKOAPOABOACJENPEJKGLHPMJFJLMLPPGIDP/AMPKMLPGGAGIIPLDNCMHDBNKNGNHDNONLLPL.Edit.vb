' The number box's edit state under the names it and its callers use: in edit mode from focus until
' the edit ends (its text is then not overwritten by refreshes), its text, and dropping focus.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Private CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA As Boolean

        Public Function HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP() As Boolean
            Return CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA
        End Function

        Public Function MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK() As String
            Return _TextBOX.Text
        End Function

        ' Whether typing is allowed: the code shows nothing more than a set (False for a box whose text the program writes).
        Public Sub LADKKAJLJGLHOJMGIFADCGCNELLFPFACDLAJ(ByVal value As Boolean)
            _AllowTyping = value
        End Sub

        ' Whether the user has typed in this edit (cleared on focus): the code shows nothing more than the store.
        Public Sub ACICCGPFOBPDPCOPFEHOPKMBCIEKFOHBNFBK(ByVal value As Boolean)
            _Typing = value
        End Sub

        Public Sub JDHKIKKAEOKPLOBJGEGEKLEABBOHNEHCLGAI(ByVal c As Squid.Control)
            If c IsNot Nothing AndAlso c.Desktop IsNot Nothing AndAlso c.Desktop.FocusedControl Is c Then c.Desktop.FocusedControl = Nothing
        End Sub
    End Class
End Namespace
