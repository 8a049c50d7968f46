Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Body

    ' Kind of body (only the enum; the XML keeps the kind as text, see the "type" property). The
    ' first five have the values the star promotion (Body.StarState) tests by number: 0-4.
    Public Enum JIHPHLFHEJHHIPBADOFJKBIJKPMOGFCCDDEK
        NONE
        PLANET
        STAR
        REMNANT
        LIGHTSOURCE
        [DEFAULT]
        BLACKHOLE
        DEBRIS
        PARTICLE
        ROCKPEACE
        RELATIVISTIC
        DUMMY
        HIERARCHY
        PLATONIC
        MESHTEXTURE
        CUSTOM
        MONSTER
        HIP
        HUMAN_CHARACTER
        RED
        BLUE
        AVERAGE
        PLANETMAPPING_NORMAL
        PLANETMAPPING_FIXEDCLOUDS
        INSELECTIONSCREEN
        CONFIRMEXPLORE
        EXPLORING_
        BFJGKFCNIMMEPJFGAGFIIKHEKFIDKHHMJOOD
        FFPLCLNPIDAADBKNPEIIMFNHPKIAGCOKFPNC
        EBDLFAJCAHACIBJAIEMJKMOBEPMOINIJHIGA
    End Enum

End Class

' How a body of the Custom kind is moved each frame.
Public Enum PDHFDMNLOAMMJANNMCNCHEDMFKJLHJJBAHAE
    None
    Points
    Matrix
    Attached
    Reset
    Recorded
End Enum

' The custom-motion state of a body: mode, curve and point it follows, transform, recorded path.
Public Class CPNKCHDIFDMGHKGHJLPEFCOIIDFJCODIEACI
    Public HLEKPBILPIFLCCGILCJGBIAFOJOOLOMPBFID As PDHFDMNLOAMMJANNMCNCHEDMFKJLHJJBAHAE
    Public DECICIFLPLIKPNKNHIHBEFHGMGLKMKNMKFJF As New KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
    Public KPLONKGPFANNKPDEKGONNJGNMDCAGDGKFBPE As Integer
    Public BACOFCKPKOBEILKACEKACELLODMKEOJCIADF As Integer
    Public NPHHIHFGIOHMKLLIJOIPLEMDJIBCFOBDBBPG As Integer
    Public NDIDFCPHJNBBHBAGPNOMENACKCNDKLINBDGN As MTV3D65.TV_3DMATRIX
    Public FOKPAHCNGINEBBGHKFDIPIKCKEKHFBBGJHNM As Array
End Class
End Namespace
