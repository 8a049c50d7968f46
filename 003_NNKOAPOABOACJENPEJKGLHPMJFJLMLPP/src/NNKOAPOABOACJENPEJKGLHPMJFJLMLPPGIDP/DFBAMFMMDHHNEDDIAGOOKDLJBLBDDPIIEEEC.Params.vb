Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' Item index of the value stored under key in a "key=value;..." text (the reader in ModCommon).
    Public Function INDGFBHCLLGOMKALPMBOLKJIPPKLHKPHIMLN(ByVal parameters As String, ByVal key As String, ByVal index As Integer) As String
        Return UniverseSandbox.ModCommon.GetParameter(parameters, key, index)
    End Function

    ' Acceleration and surface gravity (m/s2) as the number boxes show them: the bare number.
    Public Function GKLOCALEMDDJLFCGGDLOMBGGPDJCJJMKDDIM(ByVal value As Double) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(value, 3)
    End Function

    Public Function JDDPJLLIDJJEFIGEFIINLKILJBBEMICLGIPI(ByVal value As Double) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(value, 3)
    End Function

    ' The gravity setting as the time bar's gravity box shows it (the module's gravity-text function).
    Public Function FOBNBFGIGEHHPCPKPAKAIMIOOAELNGKNLCGD() As String
        Return GetAstronomicalUnit()
    End Function
End Module
End Namespace
