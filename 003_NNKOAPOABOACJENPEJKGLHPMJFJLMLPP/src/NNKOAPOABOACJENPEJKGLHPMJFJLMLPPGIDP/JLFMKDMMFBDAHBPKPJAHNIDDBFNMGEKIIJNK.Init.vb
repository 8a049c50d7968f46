' The trail's first setup, run by its constructor: a fresh fader, no points linked, sampling defaults
' and the current length setting.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class JLFMKDMMFBDAHBPKPJAHNIDDBFNMGEKIIJNK
        Private Sub INODIOKOCILFIDJJNJGKHMHDFFKPJGDGGECP()
            fade = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            For i As Integer = 0 To MaxPoints
                points(i) = New ANAGDNPLBGEODBKOHAPKNDAKEFIKBECPFBIB
                points(i).COBPLHPMANDPGNBIHCAJNMAEHNLABKDJHKDO = -99
                points(i).MHKGADLBAFMJACEHMMFIDMCDIJCLPCLLLPJG = -99
            Next
            state.Head = -1
            state.Active = True
            state.MinWidth = 1
            state.MaxWidth = 3
            AMMCFOGCLJLLAKNIGPHHHKBNEDBPBCKCEOPF()
            EFJCDCMJEBGNFNLMICMBIAGJNKPMJCFFDBGD()
        End Sub
    End Class
End Namespace
