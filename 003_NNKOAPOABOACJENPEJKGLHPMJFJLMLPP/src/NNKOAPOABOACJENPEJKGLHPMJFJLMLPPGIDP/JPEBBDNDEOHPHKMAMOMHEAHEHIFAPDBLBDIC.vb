Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Model file names: a model given in another format is looked for as the engine's own model file.
Public Module JPEBBDNDEOHPHKMAMOMHEAHEHIFAPDBLBDIC
    ' The same path with the engine model extension in place of its own.
    Public Function MCLAPCJCJHEPMAKDCJECINFMGIHJJNCHCPDH(ByVal path As String) As String
        Return System.IO.Path.ChangeExtension(path, Nothing) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(121498)
    End Function
End Module
End Namespace
