' The two groups of the collisions panel under the names the panel calls them by (their own
' readable names are in IIGFFC….vb and JOHOPP….vb): texts set, and controls brought in step.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IIGFFCBMJBACCEMAAPNICBNLNNICLHIHCJDN
        Public Sub TranslateToCurrentLanguage()
            BuildGraphics()
        End Sub

        Public Sub ToggleVisibility()
            HandleGraphics()
        End Sub
    End Class

    Partial Public Class JOHOPPHFKDODIBAGDPEAKAPLBLNDANAEODAA
        Public Sub TranslateToCurrentLanguage()
            Localize()
        End Sub

        Public Sub ToggleVisibility()
            UpdateValues()
        End Sub
    End Class
End Namespace
