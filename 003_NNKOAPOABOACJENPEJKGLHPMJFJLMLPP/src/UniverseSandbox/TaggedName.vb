' Splits a string of the form name#tag into its name and tag; without the marker the whole string
' is the name and the tag is empty.
Namespace UniverseSandbox
Public Class TaggedName
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub
    Public Shared Function GetNamePart(ByVal a As String) As String
        If a.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(151998)) Then
            Dim ss() As String = a.Split("#"c)
            Return ss(0)
        Else
            Return a
        End If
    End Function
    ''' <summary>
    ''' When the check passes, "abc#x#y" splits into three pieces and "x" is returned, so text after
    ''' a second '#' is dropped.
    ''' </summary>
    Public Shared Function GetTagPart(ByVal a As String) As String
        If a.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(152004)) Then
            Dim ss() As String = a.Split("#"c)
            Return ss(1)
        Else
            Return ""
        End If
    End Function
End Class
End Namespace
