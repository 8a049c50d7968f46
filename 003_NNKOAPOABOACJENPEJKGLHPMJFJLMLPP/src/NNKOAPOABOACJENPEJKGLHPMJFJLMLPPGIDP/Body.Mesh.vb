Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class Body
    ' A mesh slot of the body's own in the scene's body meshes, which the drawing and the step
    ' address by FDNOKF…; -99 (none) while there is no scene yet.
    Private Shared Function NewMeshSlot() As Integer
        Dim scene As MTV3D65.TVScene = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA
        If scene Is Nothing Then Return -99
        Dim n As Integer = If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI Is Nothing, 0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI.GetUpperBound(0)) + 1
        ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(n)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(n) = scene.CreateMeshBuilder()
        Return n
    End Function
End Class
End Namespace
