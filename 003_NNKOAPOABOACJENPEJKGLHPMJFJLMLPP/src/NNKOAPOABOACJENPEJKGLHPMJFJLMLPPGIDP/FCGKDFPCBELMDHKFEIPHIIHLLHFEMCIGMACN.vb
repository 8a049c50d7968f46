' The view side's fading window (FCGKDFPC…, on the fading frame FGIAMILB…), the skin check button
' (GLOPAFJE…), the skin button's picture from a texture region, and the tutorial pointer's turning tab
' (APABJFIC…), written from their callers.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' A window that fades in and out; DNPFDKJB… is its fader.
    Public Class FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN
        Inherits FGIAMILBNODNHONHIJFHNPJDCBPGCBDMPALL

        Public ReadOnly Property DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            Get
                Return Transition
            End Get
        End Property
    End Class

    ' A check button drawn with skin styles: a click toggles it and raises JGPFADOB…; AFPBHFDF…
    ' sets it silently (when a panel shows current values), POBFNKBE… sets it as a user would.
    Public Class GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        Inherits Squid.Button

        Public Event JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC(ByVal sender As Squid.Control)

        Public Sub New()
            AddHandler OnMouseClick, Sub(c) POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(Not Checked)
        End Sub

        Public Property AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP As Boolean
            Get
                Return Checked
            End Get
            Set(ByVal value As Boolean)
                Checked = value
            End Set
        End Property

        Public Sub AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(ByVal value As Boolean)
            Checked = value
        End Sub

        Public Sub POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(ByVal value As Boolean)
            If value = Checked Then Return
            Checked = value
            RaiseEvent JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC(Me)
        End Sub

        ' Marks / unmarks it (the current tool, the open entry) without raising the event.
        Public Sub NFAJEDOJPDDBIFIJECPPHMDFKEMFFINHFMGF()
            Checked = True
        End Sub

        Public Sub CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
            Checked = False
        End Sub

        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal styleName As String)
            Style = styleName
        End Sub

        ' Takes its look and size from a region of the skin texture.
        Public Sub LCMPHFOIFGKECMICBJAHEPFMOFGJKNHCFBPK(ByVal region As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(region)
            Size = region.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL
        End Sub
    End Class

    Partial Public Class GuiButton
        ' Takes its look from a region of the skin texture.
        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal region As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(region)
        End Sub
    End Class

    ' A tab of the tutorial pointer drawn from a texture region and turned by DDHKIOFM… degrees; a click on it
    ' goes through to the control it points at.
    Public Class APABJFICPKGOOKFGMKOJHPJKKPMILLAJJPDC
        Inherits Squid.Frame

        Public DDHKIOFMAALGMCMBOFFMICDHPMNKLJMKKJJK As Single

        Public Sub New()
            NoEvents = True
        End Sub

        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal region As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(region)
        End Sub
    End Class
End Namespace
