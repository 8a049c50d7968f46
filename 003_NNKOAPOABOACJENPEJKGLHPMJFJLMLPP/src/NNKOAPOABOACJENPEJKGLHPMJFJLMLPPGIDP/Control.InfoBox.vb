' A frame holding two controls, _Main and _Sub, side by side, with _Main always at the origin and
' _Sub placed right after _Main's width. Each layout call sizes the frame from the sizes it is
' given. One removes _Sub and fits the frame to _Main alone. One doubles _Main's width for a text
' _Sub. One sums two widths and takes the taller height. Later calls check Controls.Contains
' before touching _Sub, so they act only on _Main once _Sub is gone. Clicking either child
' restores its fade speed and raises that child's event.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

    Public Class HFJJKJOKCHBLEPMFNBLEPCGDHPKDDBBABFFC
        Inherits Squid.Frame

        Public WithEvents _Main As New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        Public WithEvents _Sub As New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK

        Public Event BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGM()
        Public Event JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEED()

        Public Property AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP() As Boolean
            Get
                Return _Main.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP
            End Get
            Set(ByVal a As Boolean)
                _Main.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP = a
            End Set
        End Property

        Public Function ACOOAONGEPPBIBECEMHIJEHFPFBNEJFFNOIC() As Boolean
            ' Or evaluates both comparisons; focus on either child gives True.
            If Desktop.FocusedControl Is _Main Or Desktop.FocusedControl Is _Sub Then
                Return True
            End If

            Return False
        End Function

        Public Sub New()
            MyBase.New()

            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG
            Controls.Add(_Sub)
            Controls.Add(_Main)
        End Sub

        ''' <summary>
        ''' _Sub is taken out of Controls here, so the Contains checks elsewhere then skip it. An a
        ''' of 120 by 40 gives a 120 by 40 frame.
        ''' </summary>
        Public Sub MBGLCCEDAKOBJLLGGHODMMCFAJOFALBEHCJD(ByVal a As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, ByVal b As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, Optional ByVal c As Boolean = False)
            _Main.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(a, b, False)

            Controls.Remove(_Sub)
            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x, a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.y)
            _Main.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
        End Sub

        ''' <summary>
        ''' The frame is twice a's width: an a of 40 by 30 gives an 80 by 30 frame with _Sub at (40,
        ''' 0). c reaches _Main negated.
        ''' </summary>
        Public Sub JEGFBCGBHCKFECMNKBNOHKFPIJKCGLJNMAOI(ByVal a As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, ByVal b As String, Optional ByVal c As Boolean = False)
            _Main.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(a, Not c)
            _Sub.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(b)

            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x * 2, a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.y)
            _Main.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            _Sub.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x, 0)
        End Sub

        ''' <summary>
        ''' c and d are used only while _Sub is still a child of the frame.
        ''' </summary>
        Public Sub ODJBGHLNNALJMMAPOPNMCIGGKAEOPDCBOJBK(ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_Main, a, b)

            If Controls.Contains(_Sub) Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(_Sub, c, d)
            End If
        End Sub

        ''' <summary>
        ''' Fade speeds are zeroed before the call below. The click handlers set them back to the
        ''' shared value.
        ''' </summary>
        Public Sub FEDCJBPCGFPMCCNOFFCHOEJAPLCBNEBLENIF()
            If Controls.Contains(_Sub) Then _Sub.FadeSpeed = 0
            _Main.FadeSpeed = 0

            INOKPAAEMDOFIOMNPCMHKKENNGCBJIBICODP()
        End Sub

        Public Sub INOKPAAEMDOFIOMNPCMHKKENNGCBJIBICODP()
            ' Acts on _Sub while it is a child, otherwise on _Main.
            If Controls.Contains(_Sub) Then _Sub.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM() Else _Main.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
        End Sub

        ''' <summary>
        ''' Width is the sum and height the larger of the two. 40 by 30 and 60 by 20 give a 100 by
        ''' 30 frame with _Sub at (40, 0).
        ''' </summary>
        Public Sub JEGFBCGBHCKFECMNKBNOHKFPIJKCGLJNMAOI(ByVal a As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE, ByVal b As DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
            _Main.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(a, False)
            _Sub.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(b, False)

            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x + b.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x, Math.Max(a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.y, b.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.y))
            _Main.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            _Sub.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(a.BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL.x, 0)
        End Sub

        Private Sub _Main_OnMouseClick(ByVal c As Squid.Control) Handles _Main.OnMouseClick
            ' Puts back the shared fade speed, which the zeroing method above may have set to 0,
            ' before the event is raised.
            _Main.FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
            RaiseEvent BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGM()
        End Sub

        Private Sub _Sub_OnMouseClick(ByVal c As Squid.Control) Handles _Sub.OnMouseClick
            ' Same as for _Main: the fade speed is restored first, then the _Sub event is raised.
            _Sub.FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
            RaiseEvent JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEED()
        End Sub


        Private Sub _Sub_OnMouseDown(ByVal c As Squid.Control) Handles _Sub.OnMouseDown
        End Sub

        Private Sub _Sub_OnMouseUp(ByVal c As Squid.Control) Handles _Sub.OnMouseUp
        End Sub
    End Class
End Namespace
