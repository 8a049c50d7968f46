' Holds a shared check that tells whether an integer is a power of two.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public NotInheritable Class TextureMath
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    Public Shared Function IsPowerOfTwo(ByVal i As Integer) As Boolean
        ' Clearing the lowest set bit with i And (i - 1) leaves zero only for one set bit: 8 And 7
        ' is 0, 6 And 5 is 4.
        If i = 0 OrElse (i And (i - 1)) <> 0 Then Return False Else Return True
    End Function

End Class
End Namespace
