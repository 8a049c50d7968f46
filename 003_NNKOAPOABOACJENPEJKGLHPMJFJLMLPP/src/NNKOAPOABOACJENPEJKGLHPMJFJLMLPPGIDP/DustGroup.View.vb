' The particle/dust group's own slot in the world's group array (DFBAMF….PFBCOFHJ…), which the other group calls take.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class DustGroup
    ' -99 when the group is in no slot, as the group lookups answer for a body without one.
    Public Function INHNAONBMGCFAJCBHGADCCGEDLJHDOIEEGFE() As Integer
        Dim i As Integer = Array.IndexOf(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND, Me)
        Return If(i < 0, -99, i)
    End Function
End Class

' Kind of a light source (AMMPJB…): the lights of bodies and groups are point lights with a range.
Public Enum MBCDAIPOHMFJALLLNMEEMNBENONKPHNEDGKP
    Point
End Enum
End Namespace
