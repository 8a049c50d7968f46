Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Text forms of vectors and colours in the XML saves, under the names the savers call; the work is StringFunctions.
Public Module BHHHLOABMBGLGHGJLBDICENGABADJGFAAJKN
    Public Function EKLEMEFJGKIEACCPCGKAKDANFBPPCKNCNOAD(ByVal v As VectorMath.DVector3) As String
        Return StringFunctions.Vector3ToString(v)
    End Function
    Public Function AEFCNJCFCJLFFJALBODLMHOCJOCOIJJDJONL(ByVal text As String) As VectorMath.DVector3
        Return StringFunctions.StringToVector3(text)
    End Function
    Public Function BKDACJPLDLCDDHLKIHECAADPNMMKBLKGCLJO(ByVal text As String) As VectorMath.MLINCKMAPADDHEJHFCBCNJKJDLEFAKFAHDGK
        Return StringFunctions.StringToVector4(text)
    End Function
    Public Function OKFOMCHJHFHKLBCCGHIDBKFKEHIHJEFIBJOB(ByVal c As MTV3D65.TV_COLOR) As String
        Return StringFunctions.ColorToString(c)
    End Function
    Public Function OCOFMODFEBLCPKGBOEPDPONEAOOAFEHMNKNN(ByVal text As String) As MTV3D65.TV_COLOR
        Return StringFunctions.StringToColor(text)
    End Function
End Module
End Namespace
