' The sky background behind the scene, under the names the frame loop, the renderer and the key commands use: shown or
' hidden, rebuilt when its mode changes, kept centred on the camera and drawn first in each view.
Imports MTV3D65
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA As New BackgroundSky
End Module

Public Class BackgroundSky
    Private mVisible As Boolean = True, mMesh As TVMesh

    Public Sub KNLLADDNJJNEAMJOHDNBKDJOPNNMJEDJOHIL(ByVal visible As Boolean)
        mVisible = visible
    End Sub
    Public Function MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK() As Boolean
        Return mVisible
    End Function
    ' Mode changed: the sky is made again before the next frame.
    Public Sub EPEGECNAKJDHPNBPNLDFHPPKFFAJIEGFILII()
        If mMesh IsNot Nothing Then mMesh.Destroy()
        mMesh = Nothing
    End Sub
    ' Per frame: follows the camera so it never comes nearer.
    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Dim cam = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
        If mMesh Is Nothing OrElse cam Is Nothing OrElse cam.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP Is Nothing Then Return
        Dim p As TV_3DVECTOR = cam.LPDLMBMPMKJIIBDDBHDLDCCCFECFNFGEJLAP.GetPosition()
        mMesh.SetPosition(p.x, p.y, p.z)
    End Sub
    ' Before the views: the sky mesh exists (made by the scene, with the chosen picture's texture loaded) ...
    Public Sub NNMHEGIPNJKJDOKJABLBIIJIOEKLNJGLNGMG()
        If mMesh IsNot Nothing OrElse DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA Is Nothing Then Return
        mMesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder()
        Dim tex As String = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NJHDAJOIKMFGCPBGCPDNKOGNMJAGDFAIBBBG.IBFPFKAIHAHCPDKHGCDLFBBGCOAKPCJMDIMO(Global.Simulation.BodyInfo.Background.Name, False)
        If tex <> "" Then mMesh.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureByName(tex))
    End Sub
    ' ... and is switched with the visibility, so the scene's own pass leaves it out when hidden.
    Public Sub AAEENBCHNBFPPGDEINBJCBNABEJBHBCBKMCL()
        If mMesh IsNot Nothing Then mMesh.Enable(mVisible)
    End Sub
    ' Draws the sky (first pass of each view).
    Public Sub KLGPDBFNNHNJIHIAICFNNCOMACFBEHMKHKPM()
        If mVisible AndAlso mMesh IsNot Nothing Then mMesh.Render()
    End Sub
    ' After the views: off again until the next frame's switch.
    Public Sub IEHBABKIPHHFFMIHBFEAGHEHCKDOLLHNGHJC()
        If mMesh IsNot Nothing Then mMesh.Enable(False)
    End Sub
End Class
End Namespace
