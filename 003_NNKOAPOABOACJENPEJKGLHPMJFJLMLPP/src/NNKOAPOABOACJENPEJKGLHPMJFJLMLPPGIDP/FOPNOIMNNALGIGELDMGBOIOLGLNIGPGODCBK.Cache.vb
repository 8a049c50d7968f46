' The model browser's file cache: each model file's content read once, keyed by full path, and asked
' whether it holds a marker.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class PPCJFGDKCADKOFNCFFNFNDNPCDHDONEGFIBL
        Inherits Dictionary(Of String, GBNLMGEPJNPODKKDKKFFGEMLBBIDNOKFDENK)

        Public Function HOFIDJPFLCLPLAFKLNCJFIEBJIMIEHKOKDIJ(ByVal path As String) As Boolean
            Return ContainsKey(path)
        End Function

        Public Sub IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ByVal path As String, ByVal model As GBNLMGEPJNPODKKDKKFFGEMLBBIDNOKFDENK)
            Add(path, model)
        End Sub

        Public Function NCDBKLBPMOENHIHOIIEIIOFAPKEBKCOFEBLF(ByVal path As String) As GBNLMGEPJNPODKKDKKFFGEMLBBIDNOKFDENK
            Return Item(path)
        End Function
    End Class

    Public Class GBNLMGEPJNPODKKDKKFFGEMLBBIDNOKFDENK
        Private ReadOnly content As String

        Public Sub New(ByVal text As String)
            content = If(text, "")
        End Sub

        Public Function OKIPHFEHCNGEOODMAKMJOAEOAJBCCDFKOPLI(ByVal marker As String) As Boolean
            Return content.Contains(marker)
        End Function
    End Class

    Public Class HADKIONCDKBHHOBNNFBIKCGNCEFFOFNJMCEL
        Public Shared Function NEJDJCEIBMENGENAHOCKEPMPFDEMBKDDJJAP(ByVal path As String) As String
            Return System.IO.File.ReadAllText(path)
        End Function
    End Class
End Namespace
