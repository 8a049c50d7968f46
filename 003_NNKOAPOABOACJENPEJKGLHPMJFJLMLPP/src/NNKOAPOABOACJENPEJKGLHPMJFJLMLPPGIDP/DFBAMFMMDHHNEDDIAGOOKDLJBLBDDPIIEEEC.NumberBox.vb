' The number box's jog step (AMPKMLPG…): the typed text turned into one unit of its last digit,
' in the same units, so the box's own reader for its format gives the step ("12.34 km" -> "0.01 km").
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public Function IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(ByVal text As String) As String
        Dim numberText As String = "", unitText As String = ""
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        Dim mantissa As String = numberText, exponent As String = ""
        Dim e As Integer = numberText.ToLower().IndexOf("e"c)
        If e >= 0 Then mantissa = numberText.Substring(0, e) : exponent = numberText.Substring(e)
        ' A lone "," is a decimal mark, as in the number reader.
        Dim mark As Integer = mantissa.LastIndexOf("."c)
        If mark < 0 AndAlso mantissa.IndexOf(","c) = mantissa.LastIndexOf(","c) Then mark = mantissa.IndexOf(","c)
        Dim decimals As Integer = If(mark < 0, 0, mantissa.Length - mark - 1)
        Return (1D / CDec(10 ^ Math.Min(decimals, 20))).ToString(Globalization.CultureInfo.InvariantCulture) & exponent & If(unitText = "", "", " " & unitText)
    End Function
End Module
End Namespace
