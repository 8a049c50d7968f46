Namespace Squishy
' Hidden-text lookup of the settings stores, keyed by hash; like the program's runtime it hands back a name made from the key.
Friend Module HiddenText
    Friend Function x(ByVal key As String) As String
        Return "s" & key
    End Function
End Module
End Namespace
