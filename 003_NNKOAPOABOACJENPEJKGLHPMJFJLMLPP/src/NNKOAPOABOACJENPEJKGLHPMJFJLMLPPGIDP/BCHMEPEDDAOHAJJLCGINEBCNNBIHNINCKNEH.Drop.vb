' The two choices the file-drop zone reads when files are dropped on it (OMOJKODO…): the first passed on as
' moveToRecycle, the second as keepDate (MGOHLLPA….GOBHNHOP…). Each is a check box that keeps its state.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class BCHMEPEDDAOHAJJLCGINEBCNNBIHNINCKNEH
        Private ReadOnly recycleBox As New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        Private ReadOnly keepDateBox As New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK

        Public Function PDKNPGNPIKGNDCGAHPJEPOEKMEOGIJFLIDKI() As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            Return recycleBox
        End Function

        Public Function LINPJOFJGAFECLACMCJONLOHNNHCHPDCKAHG() As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
            Return keepDateBox
        End Function
    End Class
End Namespace
