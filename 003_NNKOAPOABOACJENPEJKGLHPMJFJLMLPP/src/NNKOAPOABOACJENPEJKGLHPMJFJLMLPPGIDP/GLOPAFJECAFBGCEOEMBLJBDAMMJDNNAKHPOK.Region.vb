' The skin check button's picture from regions of the skin texture, as its callers set it: the
' resting picture (and size), optionally a second picture for the checked states, and the checked
' state set without raising the change event; a colour swatch's colour (a tint of its own style).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal region As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, Optional ByVal isChecked As Boolean = False)
            LCMPHFOIFGKECMICBJAHEPFMOFGJKNHCFBPK(region)
            AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(isChecked)
        End Sub

        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal region As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, ByVal checkedRegion As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, ByVal isChecked As Boolean)
            NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(region, isChecked)
            Dim s As Squid.ControlStyle = Squid.GUI.GetStyle(Style)
            For Each st In {s.Checked, s.CheckedHot, s.CheckedPressed, s.CheckedDisabled, s.CheckedFocused}
                st.Texture = checkedRegion.CDAPADEHFGCJLPPMDJECHKLKDEKJLLKPDCHD
                st.TextureUV = checkedRegion.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ
            Next
        End Sub

        Public Sub KMODOENCFLJKBNMCDDAKBBOGOJHNOLKFOGLE(ByVal color As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL)
            If Not _ownStyle Then
                Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(Style)
                _ownStyle = True
            End If
            Squid.GUI.GetStyle(Style).Default.Tint = color.HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF()
        End Sub

        Private _ownStyle As Boolean
    End Class
End Namespace
