' Wraps a Squid horizontal scrollbar as a value slider. The thumb position is mapped onto a
' lower-to-higher range, either linearly or on a log curve, and the slider can be paired with a
' number box placed to its right. The scrollbar position is the only stored value. The getter
' recomputes the ranged value from it on every call, and the setters turn a ranged value back into
' a position. Sets made through the suppressing setter skip the change notification they cause.
' Box edits and scroll steps instead call the change handler directly, so listeners and the
' texture-based tint follow them.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
    Inherits IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA

#Region " Controls "
    ''' <summary>
    ''' The scrollbar's Value holds the slider state, and the getter and setter treat it as running
    ''' from 0 to 1.
    ''' </summary>
    Public WithEvents _Hscrollbar As Squid.HScrollbar
    ''' <summary>
    ''' Raised by the change handler for each change that passes its check and is not swallowed,
    ''' including the direct calls made after box edits and scroll steps.
    ''' </summary>
    Public Event AEAIGNDDJELLCOOFGAFAFKILLOLGPOJBHFDJ As DCFNDMGGKDLKIKPGFODLGNKIJKOLIGNMGOCF
    Public Event PKHLIGGMMDICPKNHKKHLPINKKDFIENNILFDN As GPJMHJBJOANDOGELJPHDEIDJFGHPEEFJOGIN
    Public Event LHACEJNGMNJMAHBIGFAEHNLBKODJDBDBOLEL As KCNNGIABBPCCIHOPDLJLIMMBCMECCNPBIHHK
    ''' <summary>
    ''' Companion number box, created only by DJOGDJBADFNJFPEJIEDEHBCKHPFHPABOPMJF; every use checks
    ''' it for Nothing because it may never be created.
    ''' </summary>
    Public WithEvents Text As AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
#End Region

#Region " Variables "
    ''' <summary>
    ''' Range bounds, not validated against each other; changing them rescales the reported value
    ''' without moving the thumb.
    ''' </summary>
    Private _HsliderHigher As Double
    Private _HsliderLower As Double

    Dim ignoreValueChanged As Boolean
    ''' <summary>
    ''' Turned on only when a slider texture is applied; together with numberEditFunction, which
    ''' holds the texture name, it selects the tint rule in the change handler.
    ''' </summary>
    Dim UseNumberEdit As Boolean
    Dim numberEditFunction As String
    Public LALKPOPHNOEDJBLOLAEBMOIIIGMMMPNJGKAM As Boolean ' if true, the slider maps values on a logarithmic scale
    ''' <summary>
    ''' Set around a programmatic set so the change handler swallows the notification that set
    ''' causes; the handler also clears it.
    ''' </summary>
    Dim setSliderValueInProgress As Boolean
#End Region

    ''' <summary>
    ''' Creates and registers the box on the first call only. Each call repositions it 10 pixels
    ''' right of the slider's right edge at the same height, sizes it 55 by 20 and reapplies mode.
    ''' Location and Size are read only here, so call this after the slider is placed.
    ''' </summary>
    Public Sub DJOGDJBADFNJFPEJIEDEHBCKHPFHPABOPMJF(Optional ByVal mode As PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO = 0)

        If (Not Text Is Nothing) Then
        Else
            Text = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL()
            GLJNOFFHGHOCCOCMPIDGKDFDLEPCFADONPLE(Text)
        End If

        Text.Position =
            DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Location.x + Size.x + 10, Location.y)
        Text.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(55, 20)
        Text.CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC = mode
    End Sub

    ''' <summary>
    ''' Passes enabling to the base first, then to the box if it exists.
    ''' </summary>
    Public Overrides Sub OtherControlsEnabled(ByVal Value As Boolean)
        MyBase.OtherControlsEnabled(Value)
        If (Not Text Is Nothing) Then
            Text.HBBELBOEEKIEJBNDHPGIBFPAJNANFFBODKCH(Value)
        End If
    End Sub

    Public Overloads Function BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() As Boolean
        Return MyBase.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()
    End Function

    Public Overloads Sub DFIHOMGOPINLLMPLHDFCGOKBIJBFFCFMHDLI(ByVal Value As Boolean)
        MyBase.DFIHOMGOPINLLMPLHDFCGOKBIJBFFCFMHDLI(Value)
        If (Not Text Is Nothing) Then Text.DFIHOMGOPINLLMPLHDFCGOKBIJBFFCFMHDLI(Value)
    End Sub

    ''' <summary>
    ''' Each update refreshes the box from the slider, unless the box's own check says to hold off
    ''' (see EnableAllSliders).
    ''' </summary>
    Protected Overrides Sub OnUpdate()
        MyBase.OnUpdate()
        EnableAllSliders(False)
    End Sub

    ''' <summary>
    ''' Writes the slider's current value, formatted by the box, into the box. With False the write
    ''' is skipped while the box's check returns true, so a routine update cannot overwrite it; True
    ''' forces the write.
    ''' </summary>
    Private Sub EnableAllSliders(ByVal Value As Boolean)
        If (Not Text Is Nothing AndAlso (Not Text.HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP() Or Value)) Then
            Text.EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL(Text.MCIPDKHMNJFOPDJMKACCJFNJFLHGGFDDMCDC(GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()))
        End If
    End Sub

    ''' <summary>
    ''' Shares the entered event with Text_ValueEntered. Here the typed value goes through a helper,
    ''' with the lower and higher bounds and 0, before a suppressed set.
    ''' </summary>
    Private Sub ApplyEnteredValue(ByVal sender As Object) Handles Text.LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF
        Dim value As Single = Text.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()

        value = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(value, HCONBLBKOEKBMCKJNDFPOCGAAMMNPPKEOCGL(), IPLBOAMPAAJJHFPPIOPPDJFABNNPMKNHGDJH(), 0R)

        FCOOCFLHIHIOPIIPCCNBPCAODICFDIAFGNML(value)

    End Sub

    ''' <summary>
    ''' Read as range remaps, linear mode maps position 0 to 1 onto lower to higher; for example,
    ''' 0.25 on 10 to 50 gives 20.
    ''' </summary>
    Public Function GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() As Single
        If (LALKPOPHNOEDJBLOLAEBMOIIIGMMMPNJGKAM) Then
            Dim realEndValue As Single = 80
            Dim realValue As Single
            ' Log mode first turns the position into 80 down to 1 (0 gives 80, 1 gives 1) and
            ' takes its log10. That log is then mapped from log10 80 ≈ 1.903 (the lower bound) to
            ' 0 (the higher bound). Position 0.5 gives 40.5, log ≈ 1.607, about 15.5% of the way
            ' from lower to higher, so the left half of the bar gives fine steps near the lower
            ' end.
            Dim scaledValue As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(_Hscrollbar.Value, 0, 1, realEndValue, 1)
            realValue = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Math.Log10(scaledValue), Math.Log10(realEndValue), 0, _HsliderLower, _HsliderHigher)
            Return realValue
        End If
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(_Hscrollbar.Value, 0, 1, _HsliderLower, _HsliderHigher)
    End Function

    ''' <summary>
    ''' Inverse of the getter, acting only when the check with its constant passes. It does not
    ''' suppress the change event itself; FCOOCFLHIHIOPIIPCCNBPCAODICFDIAFGNML wraps it for that.
    ''' </summary>
    Public Sub NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(ByVal SetValue As Single)
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2496)) Then
            If (LALKPOPHNOEDJBLOLAEBMOIIIGMMMPNJGKAM) Then

                Dim realEndValue As Single = 80
                Dim realValue As Single
                ' Lower maps to log10 80 and higher to 0; 10 raised to that gives 80 down to 1,
                ' which is then remapped to position 0 to 1, undoing the getter's steps in reverse
                ' order.
                Dim scaledStartValue As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(SetValue, _HsliderLower, _HsliderHigher, Math.Log10(realEndValue), 0)
                realValue = Math.Pow(10, scaledStartValue)

                _Hscrollbar.Value = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(realValue, realEndValue, 1, 0, 1)


            Else

                ' Linear mode maps lower to higher onto position 0 to 1.
                _Hscrollbar.Value = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(SetValue, _HsliderLower, _HsliderHigher, 0, 1)
            End If

        End If
    End Sub

    Public Function ABPAIJKOINEMFNNBJJJGMMHPKIILOBBCJBHK() As Single
        Return GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
    End Function

    ''' <summary>
    ''' The handler clears the flag as soon as it fires, so at most one notification is swallowed,
    ''' and clearing it here leaves nothing pending if the set raised none.
    ''' </summary>
    Public Sub FCOOCFLHIHIOPIIPCCNBPCAODICFDIAFGNML(ByVal SetValue As Single)
        setSliderValueInProgress = True
        NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(SetValue)
        setSliderValueInProgress = False
    End Sub

    ''' <summary>
    ''' Only stores the bounds; the thumb stays put, so the value the getter reports follows the new
    ''' range.
    ''' </summary>
    Public Sub BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(ByVal LowR As Double, ByVal HighR As Double)
        _HsliderHigher = HighR
        _HsliderLower = LowR
    End Sub

    Public Function HCONBLBKOEKBMCKJNDFPOCGAAMMNPPKEOCGL() As Double
        Return _HsliderLower
    End Function

    Public Sub NGOLMANNNDMHFFNBAEPHDINGHDBMMMLBBONK(ByVal value As Double)
        _HsliderLower = value
    End Sub

    Public Function IPLBOAMPAAJJHFPPIOPPDJFABNNPMKNHGDJH() As Double
        Return _HsliderHigher
    End Function

    Public Sub FBCPDDIJICGOHKMHEKANECIIACCBPOIFJPCG(ByVal value As Double)
        _HsliderHigher = value
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

    ''' <summary>
    ''' Loads the named texture, builds the track style from its 256-by-256 region, gives the button
    ''' its standard style and records the name for tint selection. Nothing here turns UseNumberEdit
    ''' off again.
    ''' </summary>
    Private Sub ApplySliderTexture(ByVal texture As String)
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2500)) Then
            PBBBMGIJGJDPJGAFEEKHBIIIFHKPLHANGBOF.NPPFCDIBLHNLFPFEFIGGMMCGAKFPLLMINGDF(texture)
            Dim rect As New DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE(texture, 0, 0, 256, 256)
            _Hscrollbar.Slider.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.LALCNEGLCONJODOKBLDGPGBBEOGCGLILFGAC, rect)
            UseNumberEdit = True
            _Hscrollbar.Slider.Button.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.POODDJCKCDCDHJKBNFPPNFAAHKDLBBPAEBIM)
            numberEditFunction = texture

            _Hscrollbar.Slider.FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
            _Hscrollbar.Slider.Button.FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
        End If
    End Sub

    ''' <summary>
    ''' Swaps the track style for a fixed one; UseNumberEdit and the recorded name are left as they
    ''' were, so tinting continues.
    ''' </summary>
    Public Sub BHNNHEMIGGNLOOCGPBEEALFEEDGDEDLAONEF()
        _Hscrollbar.Slider.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.GPPGPPEBPKDBHCKDELGGMOMCDNGDKFCCNGBE
    End Sub

    ''' <summary>
    ''' Builds the layout when the check passes: adds the scrollbar as a child at 0,0, hides and
    ''' zero-sizes its two end buttons, and sizes the control, bar and track to 100 by 20.
    ''' </summary>
    Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Optional ByVal textureName As String = "")

        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2504)) Then
            MyBase.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KEJNIKDGACIJBMJLOIEFACODLIDEIHNCGLDP
            Controls.Add(_Hscrollbar)
            _Hscrollbar.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)

            _Hscrollbar.Slider.Button.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.POODDJCKCDCDHJKBNFPPNFAAHKDLBBPAEBIM
            _Hscrollbar.Slider.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KOMPCMPEFMEJMNDKNBOENPKLBMOLOHBOIPAI

            _Hscrollbar.Slider.Button.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(10, 20)
            _Hscrollbar.Slider.Margin = New Squid.Margin(3, 0, 3, 0)
            _Hscrollbar.ButtonDown.Visible = False
            _Hscrollbar.ButtonUp.Visible = False
            _Hscrollbar.ButtonDown.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            _Hscrollbar.ButtonUp.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
            FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 20)
            _Hscrollbar.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 20)
            _Hscrollbar.Slider.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(100, 20)

            ' Thumb width over bar width, 10 / 100 = 0.1, computed once from the sizes just set.
            _Hscrollbar.Scale = (_Hscrollbar.
                                    Slider.Button.Size.x / _Hscrollbar.Size.x)

            ' An empty name keeps the default styles and leaves tinting off.
            If (textureName <> "") Then
                ApplySliderTexture(textureName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raises the lost-focus event, then calls the shared helper with False, as
    ''' ABAGBCIAAAEEBNMMCDJANMCKIMFLBBOHDKFL does.
    ''' </summary>
    Private Sub Hscrollbar_LostFocus(ByVal sender As Squid.Control) Handles _Hscrollbar.OnLostFocus
        RaiseEvent LHACEJNGMNJMAHBIGFAEHNLBKODJDBDBOLEL(sender)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.JDPNDFJDBKJDFFDIEEDAIGBCPNDIAPOLFFJK(False)
    End Sub

    Private Sub Hscrollbar_GotFocus(ByVal sender As Squid.Control) Handles _Hscrollbar.OnGotFocus
        RaiseEvent PKHLIGGMMDICPKNHKKHLPINKKDFIENNILFDN(sender)
    End Sub

    ''' <summary>
    ''' Runs for the scrollbar's own changes and for direct calls from the box handlers. A pending
    ''' suppression flag is consumed, and the call then returns with no event and no tint.
    ''' </summary>
    Private Sub Hscrollbar_ValueChanged(ByVal sender As Squid.Control) Handles _Hscrollbar.OnValueChanged

        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2508)) Then
            If (setSliderValueInProgress = True) Then
                setSliderValueInProgress = False
                Exit Sub
            End If

            RaiseEvent AEAIGNDDJELLCOOFGAFAFKILLOLGPOJBHFDJ(sender)

            ' The recorded texture name picks which helper derives the button tint from the
            ' position; a name matching neither case leaves the tint unchanged.
            If (UseNumberEdit) Then
                Select Case (numberEditFunction)

                    Case (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137184))
                        Squid.GUI.GetStyle(_Hscrollbar.Slider.Button.Style).Tint = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(_Hscrollbar.Value, 1, 0).HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF()
                    Case (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137206))
                        Squid.GUI.GetStyle(_Hscrollbar.Slider.Button.Style).Tint = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(_Hscrollbar.Value, 1, 0).HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF()
                End Select


            End If
        End If

    End Sub

    ''' <summary>
    ''' Public hooks with a control-shaped signature that call INDOGJBJLKMKMMHBPHMJPDLHGFFBEEMJABMF
    ''' with True or False; the False one also calls the shared helper like the lost-focus handler.
    ''' </summary>
    Public Sub PBGKONPDLCIMGEOMFMOGDCIFMHJJCKHELMIO(ByVal sender As Squid.Control)
        INDOGJBJLKMKMMHBPHMJPDLHGFFBEEMJABMF(True)
    End Sub

    Public Sub ABAGBCIAAAEEBNMMCDJANMCKIMFLBBOHDKFL(ByVal sender As Squid.Control)
        INDOGJBJLKMKMMHBPHMJPDLHGFFBEEMJABMF(False)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.JDPNDFJDBKJDFFDIEEDAIGBCPNDIAPOLFFJK(False)
    End Sub

    Private Sub Text_TempValueEntered(ByVal tb As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA) Handles Text.GILFMKGFFDPHNCMMHEAMAIOHAEMGHEKCGGKK
        FCOOCFLHIHIOPIIPCCNBPCAODICFDIAFGNML(Text.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM())
        ' The handler is called directly so that listeners and the tint follow a typed value once,
        ' since the set above goes through the suppressing setter.
        Hscrollbar_ValueChanged(_Hscrollbar)
    End Sub

    ''' <summary>
    ''' Sets the position without suppression, refreshes the box only if its check allows, then runs
    ''' the change handler directly.
    ''' </summary>
    Private Sub Text_ValueEntered(ByVal sender As Object) Handles Text.LDKCJDLIEJKIKCEJCDINNIPAIHKBKPIEKNNF
        NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(Text.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM())

        EnableAllSliders(False)

        Hscrollbar_ValueChanged(_Hscrollbar)
    End Sub

    ''' <summary>
    ''' Steps the current value by amount through a helper that also gets shiftDown, sets the
    ''' position without suppression, forces the box to show the result, then runs the change
    ''' handler directly.
    ''' </summary>
    Private Sub Text_Scrolled(ByVal sender As Object, ByVal amount As Double, ByVal shiftDown As Boolean) Handles Text.IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE
        NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ACAJOEPGJOFPFAAFBBICCOKGFKIEHEDHICNJ(GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), amount, shiftDown))
        EnableAllSliders(True)
        Hscrollbar_ValueChanged(_Hscrollbar)
    End Sub

    ''' <summary>
    ''' Signatures for the three public events, each passing the control given by the scrollbar
    ''' event or, for direct calls, the scrollbar itself.
    ''' </summary>
    Public Delegate Sub DCFNDMGGKDLKIKPGFODLGNKIJKOLIGNMGOCF(ByVal sender As Squid.Control)
    Public Delegate Sub GPJMHJBJOANDOGELJPHDEIDJFGHPEEFJOGIN(ByVal sender As Squid.Control)
    Public Delegate Sub KCNNGIABBPCCIHOPDLJLIMMBCMECCNPBIHHK(ByVal sender As Squid.Control)
End Class
End Namespace
