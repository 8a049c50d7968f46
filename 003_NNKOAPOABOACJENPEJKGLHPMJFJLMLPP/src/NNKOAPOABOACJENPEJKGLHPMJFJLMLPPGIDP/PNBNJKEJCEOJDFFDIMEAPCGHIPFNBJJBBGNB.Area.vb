' The focus camera's layout step, written from its callers (the per-frame update, the focus entry and the
' view options): it measures the bodies, sizes and turns the target area and places it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
    ' With requestMove the spring is started and the move is finished by the per-frame update once it runs.
    Public Sub KJNPCEEOCPEPBNECMMNGGCIPHKGBEAJDGDFF(ByVal requestMove As Boolean)
        UpdateBounds()
        If maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM >= minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM Then
            areaSize = Math.Max(maxBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM - minBounds.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, Math.Max(maxBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP - minBounds.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, maxBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK - minBounds.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK))
        Else
            areaSize = 0
        End If
        GCDFJHHDINPCPMJCPAHKAEMDNKFCHJKANIMC()
        If isActive AndAlso targetArea IsNot Nothing Then NOFDFJMEJEJBGCEGKHBAGABMOJNNGGNJMPDF() : CBDBPGKCMJBAEBICKJEHKDJIJGOMNAFHBNCN()
        If requestMove Then
            DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
            moveToTarget = True
        End If
    End Sub
End Class
End Namespace
