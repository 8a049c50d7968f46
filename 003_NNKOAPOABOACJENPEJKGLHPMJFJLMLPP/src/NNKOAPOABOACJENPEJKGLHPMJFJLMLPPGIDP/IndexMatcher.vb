' Wraps one integer so that an instance method can serve as a Predicate(Of Integer); Matches
' returns True only when the tested value equals the stored index.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class IndexMatcher
    Private _index As Integer

    Public Sub New(ByVal index As Integer)
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        _index = index
    End Sub

    Public Function Matches(ByVal value As Integer) As Boolean
        If value = _index Then
            Return True
        End If
        Return False
    End Function
End Class
End Namespace
