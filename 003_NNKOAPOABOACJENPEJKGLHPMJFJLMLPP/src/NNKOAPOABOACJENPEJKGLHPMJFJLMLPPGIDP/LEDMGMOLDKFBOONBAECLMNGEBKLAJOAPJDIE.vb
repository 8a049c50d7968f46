' Opens the file or folder the hot-key asks for (InputHelpers) with the program the system gives it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class LEDMGMOLDKFBOONBAECLMNGEBKLAJOAPJDIE
        Public Sub HOPLFNGEPDEKKFBHIEEMCDAHEMEACGGIMAIH(ByVal path As String)
            Process.Start(path)
        End Sub
    End Class
End Namespace
