' Text helpers under the name the program's callers use: word-wrapping a text to a number of
' characters per line, and counting its lines (GroupItem sizes a wrapped button from them).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module OANFBAGLPAGFBLKBAJBNCJHNPMCIGJCNKPMC
        ' Breaks at spaces so no line is longer than lineLength (a longer word keeps a line of its own).
        Public Function BELNLBMCJMLIELFJIACHEKPHGMALKPLAENAB(ByVal text As String, ByVal lineLength As Integer) As String
            Dim lines As New List(Of String)
            For Each para In text.Replace(vbCr, "").Split(ControlChars.Lf)
                Dim line As String = ""
                For Each word In para.Split(" "c)
                    If line <> "" AndAlso line.Length + 1 + word.Length > lineLength Then
                        lines.Add(line)
                        line = word
                    Else
                        line = If(line = "", word, line & " " & word)
                    End If
                Next
                lines.Add(line)
            Next
            Return String.Join(vbLf, lines)
        End Function

        Public Function HNDJEBIKMHDHPHNKJEEMOGJNNAGGJHCJNBCC(ByVal text As String) As Integer
            Return text.Replace(vbCr, "").Split(ControlChars.Lf).Length
        End Function
    End Module
End Namespace
