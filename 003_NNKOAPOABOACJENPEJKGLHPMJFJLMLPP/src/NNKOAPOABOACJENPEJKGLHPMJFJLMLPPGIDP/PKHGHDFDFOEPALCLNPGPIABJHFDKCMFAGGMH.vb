' Manages a pool of 1501 billboard instances in one engine mini mesh. The init method must run
' first and its condition must hold. Otherwise the mesh stays Nothing, and every method except the
' teardown would dereference Nothing. After init, all slots start disabled. Callers enable a slot,
' update its position, scale and colour each time, and disable it again.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class PKHGHDFDFOEPALCLNPGPIABJHFDKCMFAGGMH
    Private miniMesh As MTV3D65.TVMiniMesh
    ''' <summary>
    ''' The mesh is created with maxIndex + 1 slots, so valid indices run from 0 to 1500. The guards
    ''' reject 1501 and above, but not negative values.
    ''' </summary>
    Private maxIndex As Integer = 1500
    Public Sub New()
    End Sub
    Public Sub EEEOHJALFKHHNHLGNDBBIKODLFNBJIAHHNFB(ByVal index As Integer)
        If index > maxIndex Then Exit Sub
        miniMesh.EnableMiniMesh(index, True)
    End Sub
    ''' <summary>
    ''' This method has no upper-bound guard, so the caller must keep the index within 0 to 1500.
    ''' </summary>
    Public Sub CBBCBDLHCCAHNIPAPNFDLLDNMGIPKIIGELPO(ByVal index As Integer, ByVal enabled As Boolean)
        miniMesh.EnableMiniMesh(index, enabled)
    End Sub
    Public Sub GCNIPJOJIGLBFEBKHALDIDHMEGCMLGEMBGJB(ByVal index As Integer, ByVal position As MTV3D65.TV_3DVECTOR)
        If index > maxIndex Then Exit Sub

        ' Disabled slots are skipped, so positions and colours are only computed for slots in use.
        If miniMesh.IsMiniMeshEnabled(index) Then
            ' The scale comes from a shared helper given the position and 28. The same value is
            ' applied to all three axes, so the billboard keeps its proportions.
            Dim scale As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(position, 28)
            miniMesh.SetScale(scale, scale, scale, index)
            miniMesh.SetPosition(position.x, position.y, position.z, index)
            miniMesh.SetColor(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.NHGHJLFAFGOICDBIACMENAJGGBLHGLLHIMOD, index)
            miniMesh.SetColor(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB.GetIntColor(), index)
        End If
    End Sub
    Public Sub JONLABGBFEFDPAPKFCDHCPLIBPFCNPFHMKLJ(ByVal index As Integer)
        If index > maxIndex Then Exit Sub
        miniMesh.EnableMiniMesh(index, False)
    End Sub

    Public Sub OOEGKOEBALJPIPDAJPHHMLCGEHIECCPFFBAI()
        ' This check lets teardown run even when init never created the mesh.
        If miniMesh IsNot Nothing Then
            miniMesh.Destroy()
        End If
    End Sub

    Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1620) Then
            miniMesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMiniMesh(maxIndex + 1)
            ' This sets a 1 by 1 billboard with no rotation. Its on-screen size comes only from
            ' the per-slot scale.
            miniMesh.CreateBillboard(1, 1, True)
            miniMesh.SetRotationMode(MTV3D65.CONST_TV_BILLBOARDTYPE.TV_BILLBOARD_NOROTATION)
            miniMesh.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120210)))
            miniMesh.SetAlphaSort(True)
            miniMesh.SetBlendingMode(MTV3D65.CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
            ' With the alpha test off, transparency comes from sorted alpha blending alone.
            miniMesh.SetAlphaTest(False, 128, False)
            miniMesh.SetClamping(False)
            miniMesh.SetColorMode(True)
            ' The loop runs from 0 to maxIndex inclusive, covering all 1501 slots, so nothing is
            ' drawn until a slot is enabled.
            For i As Integer = 0 To maxIndex
                miniMesh.EnableMiniMesh(i, False)
            Next
        End If

    End Sub

End Class
End Namespace
