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

        Public Sub JDHKIKKAEOKPLOBJGEGEKLEABBOHNEHCLGAI(ByVal c As Squid.Control)
            If c IsNot Nothing AndAlso c.Desktop IsNot Nothing AndAlso c.Desktop.FocusedControl Is c Then c.Desktop.FocusedControl = Nothing
        End Sub
    End Class
End Namespace
