' The key sequences fed from the input manager: each frame's newly pressed key (0 when none) goes to both.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class InputManager
    Private ReadOnly mKonami As New KeySequences.KonamiSequence
    Private ReadOnly mFortyTwo As New KeySequences.FortyTwoSequence

    Private Sub FeedKeySequences(ByVal key As Integer)
        mKonami.HandleKey(key)
        mFortyTwo.HandleKey(key)
    End Sub
End Class
End Namespace
