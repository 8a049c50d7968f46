' Wraps a Squid.TextBox as a value field: the text shows a number formatted by the kind in
' CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC, and GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM parses it back by
' the same kind. Text writes go through EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL or
' IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ. Once OFAMFCKCBKINIKADHDBBMBPPFBBODNMAHKCC has turned on
' _RaiseEvents, those writes re-parse the text into _ClosestAmount, and UpdateText formats that
' cache back into the box. Focus, mouse and key handlers share the
' CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA flag with _Loading and _KeyExit, and re-raise most input to
' listeners through the public events. The tint methods move the box onto a style derived from
' _OriginalStyle at most once, so PDHHJJBFFPJJGIGDIEHJNPNHAOCPIKFOHPKI or
' EPIPIIMPJEPGEADOOOGNKPPINMGHEJLNGPFG should set _OriginalStyle before any tinting.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Inherits IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA

#Region " Framework.Textbox "

        ''' <summary>
        ''' Declared WithEvents so the Handles clauses on CheckLostFocus, TextBox_GotFocus and
        ''' TextBox_MouseClick bind to it; assigning a different box moves those handlers to the new
        ''' instance.
        ''' </summary>
        Private WithEvents _TextBOX As Squid.TextBox

#End Region

        ''' <summary>
        ''' While True, got focus passes Me to MGJDCHGCCDKNPDMFMDFFBPFPFMGALLCOKLGF and OnUpdate
        ''' calls CFLFCIPBOKCJEABPJPAKODIABEKJIOJKPJKK each update. The drag handler also needs it
        ''' True to act, and mouse up consults CAIIILOFBBKDNBFLMMNCFEDOKDEFJEFELLCM while it is set.
        ''' </summary>
        Private _Loading As Boolean
        ''' <summary>
        ''' Set when the drag handler has raised a value change; the next mouse down clears it and
        ''' sends True then False to LDHCOGCHLJENPEIOJEDALHBKEMFENCENCKEF.
        ''' </summary>
        Private _IsValue As Boolean
        ''' <summary>
        ''' Set when Return, Tab or Escape moves focus away. TextBox_MouseUp reads it so a keyed
        ''' exit is not kept in edit mode, then clears it.
        ''' </summary>
        Private _KeyExit As Boolean

        ''' <summary>
        ''' Selects both the formatting and the parsing branch. A kind with no matching case formats
        ''' to Nothing and parses to 0.
        ''' </summary>
        Public CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC As PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO

        ''' <summary>
        ''' FIDCBLGDPHOGKBFEKGLBHINJFNFFHAANHIKA fires on Return and
        ''' GILFMKGFFDPHNCMMHEAMAIOHAEMGHEKCGGKK after a text change.
        ''' JBCOFDEBCOOHPGPGOEKEEBELILFLAAECNBKN carries every key down.
        ''' ADLFDGIGJNHIGJPKINEBIBMINIODMNCKOABE fires on lost focus while the edit flag is set.
        ''' NLJHIFGPNOILOJELLDHEJCCHNDGFMJHJKDCK fires after a keyed exit, and
        ''' IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE carries drag, jog and nudge amounts.
        ''' CJICDBBHINOOHJIHDKEABBAPHNJIENEAJDIA fires on mouse click and
        ''' DDDMFJJGDIEBPMIPEPCJFLBFMGDLKAAOBHOK at the end of got focus.
        ''' </summary>
        Public Event FIDCBLGDPHOGKBFEKGLBHINJFNFFHAANHIKA As ILLIEPKFMFBPJANBDKIBJNHLJMHEJJBOKPLO
        Public Event GILFMKGFFDPHNCMMHEAMAIOHAEMGHEKCGGKK As LEPHHFACPGEBNBNFKPBIBODCJAOOCBIJGKAB
        Public Event JBCOFDEBCOOHPGPGOEKEEBELILFLAAECNBKN As POIDALBHKDPOCBLBDEBMPHJLOBDICBDBGKPF
        Public Event ADLFDGIGJNHIGJPKINEBIBMINIODMNCKOABE As KCHPJCPJLAGBHBHHBKFKKMNPPAEMFPENJINO
        Public Event NLJHIFGPNOILOJELLDHEJCCHNDGFMJHJKDCK As BBHKGNBPIPIDAAHODJNEMLFCBDALGHLKHGHA
        Public Event IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE As KDDMFFOKMFFMGEKPFPGPPGEJFCOMCKEICNDD
        Public Event CJICDBBHINOOHJIHDKEABBAPHNJIENEAJDIA As IDOCIBEPDIKGOKAJKMDNKLOLAHCPDJCJNPAI
        Public Event DDDMFJJGDIEBPMIPEPCJFLBFMGDLKAAOBHOK As LAKIAECKGEKOHFOKBEECOJPIBNLHCJOBLFIG

        ''' <summary>
        ''' True once a tint method has moved the box onto the style
        ''' KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP returns for _OriginalStyle. Later tint calls then
        ''' edit that same style. It is public, and setting it back to False makes the next tint
        ''' call derive the style again.
        ''' </summary>
        Public DEIFIKABMGNEFKKFCKHFIFBDABINCPBONPCN As Boolean

        ''' <summary>
        ''' Name of the style the tint methods derive from and read reset tints from. It is written
        ''' only by the two style-setup methods.
        ''' </summary>
        Private _OriginalStyle As String
        Private _Changed As Boolean
        Private _CurChange As Double
        Private _LastChange As Double
        Private _Typing As Boolean
        Private _AllowTyping As Boolean
        Private _CurrentOption As VectorMath.DVector3
        Private _LastOption As VectorMath.DVector3
        ''' <summary>
        ''' False until OFAMFCKCBKINIKADHDBBMBPPFBBODNMAHKCC is called, and nothing shown turns it
        ''' off. While False, text writes leave _ClosestAmount alone and UpdateText is never
        ''' reached.
        ''' </summary>
        Private _RaiseEvents As Boolean
        ''' <summary>
        ''' Cached numeric value behind the text. It is refreshed by parsing the box text, shifted
        ''' by Jog_Changed, and formatted back into the box by UpdateText.
        ''' </summary>
        Private _ClosestAmount As Double

        ''' <summary>
        ''' Moves the box onto the style KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP returns for its
        ''' current style and sets that style's text padding. It then records the result as
        ''' _OriginalStyle, so later tint derivations start from the padded style. Padding is set
        ''' before recording so the stored style already carries it.
        ''' </summary>
        Public Sub PDHHJJBFFPJJGIGDIEHJNPNHAOCPIKFOHPKI(ByVal padding As Squid.Margin)
            _TextBOX.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(_TextBOX.Style)
            Squid.GUI.GetStyle(_TextBOX.Style).TextPadding = padding
            _OriginalStyle = _TextBOX.Style
        End Sub

        ''' <summary>
        ''' Resets both the box style and _OriginalStyle to the fixed
        ''' BNGJKHLOJMAGFJOJOEKBDKMNNCAFIPLMKBDF style. DEIFIKABMGNEFKKFCKHFIFBDABINCPBONPCN is left
        ''' as it is, so if that flag is already True, later tint calls edit this fixed style
        ''' directly.
        ''' </summary>
        Public Sub EPIPIIMPJEPGEADOOOGNKPPINMGHEJLNGPFG()
            _OriginalStyle = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.BNGJKHLOJMAGFJOJOEKBDKMNNCAFIPLMKBDF
            _TextBOX.Style = _OriginalStyle
        End Sub

        ''' <summary>
        ''' Only the first call with the flag False switches styles, which keeps tint edits off
        ''' _OriginalStyle itself. Default takes the tint unchanged. Focused and Hot take
        ''' IFCNBBNPAJJLIDPLDELBIABHJLDHLKIBGMMC of the tint with factors 1.15 and 1.3, so Hot gets
        ''' the larger factor.
        ''' </summary>
        Public Sub DALHFDGJHFLALPJFLKHCGOKIAMFEFLIDHLJL(ByVal tint As Integer)
            If DEIFIKABMGNEFKKFCKHFIFBDABINCPBONPCN = False Then

                _TextBOX.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(_OriginalStyle)

                DEIFIKABMGNEFKKFCKHFIFBDABINCPBONPCN = True

            End If

            Squid.GUI.GetStyle(_TextBOX.Style).Default.Tint = tint
            Squid.GUI.GetStyle(_TextBOX.Style).Focused.Tint = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.IFCNBBNPAJJLIDPLDELBIABHJLDHLKIBGMMC(tint, 1.15F)
            Squid.GUI.GetStyle(_TextBOX.Style).Hot.Tint = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.IFCNBBNPAJJLIDPLDELBIABHJLDHLKIBGMMC(tint, 1.3F)
        End Sub

        ''' <summary>
        ''' Does the same one-time style switch as the tint method, then copies the Default, Focused
        ''' and Hot tints back from _OriginalStyle. This undoes a tint while keeping the box on the
        ''' derived style.
        ''' </summary>
        Public Sub PEOKFHOBCDPCJNBAJLMFPFOCLGGGICFNDAHD()
            If DEIFIKABMGNEFKKFCKHFIFBDABINCPBONPCN = False Then

                _TextBOX.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(_OriginalStyle)

                DEIFIKABMGNEFKKFCKHFIFBDABINCPBONPCN = True

            End If

            Squid.GUI.GetStyle(_TextBOX.Style).Default.Tint = Squid.GUI.GetStyle(_OriginalStyle).Default.Tint
            Squid.GUI.GetStyle(_TextBOX.Style).Focused.Tint = Squid.GUI.GetStyle(_OriginalStyle).Focused.Tint
            Squid.GUI.GetStyle(_TextBOX.Style).Hot.Tint = Squid.GUI.GetStyle(_OriginalStyle).Hot.Tint
        End Sub

        Public Property HLMIOJFKHIPJPMEFKBFIHACPIPMGKFKMJEAK() As Boolean
            Get
                Return _Loading
            End Get
            Set(ByVal value As Boolean)
                _Loading = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the inner box typed only as Squid.Control.
        ''' </summary>
        Public ReadOnly Property GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM() As Squid.Control
            Get
                Return _TextBOX
            End Get
        End Property

        Private Sub FocusTextBox(ByVal sender As Object)
            _TextBOX.Focus()
        End Sub

        ''' <summary>
        ''' Forwards both arguments unchanged to Squid's Select.
        ''' </summary>
        Public Sub HOPCIJCGONAMCNIFDHELODAHMNCAGJMPKKAE(ByVal start As Integer, ByVal length As Integer)
            _TextBOX.[Select](start, length)
        End Sub

#Region " Properties "

        ''' <summary>
        ''' Puts the caret at 0, then selects from 0 for the full text length; empty text gives
        ''' Select(0, 0).
        ''' </summary>
        Public Sub KEHGNANKKDHEAIFLCDHFLFBCNMIHLNBFHMBN()
            _TextBOX.SetCursor(0)
            _TextBOX.[Select](0, _TextBOX.Text.Length)
        End Sub

        ''' <summary>
        ''' Marks _Changed and writes the text. With _RaiseEvents on, it re-reads the value through
        ''' the parsing property so the cache matches what was written. For Diameter the cache holds
        ''' half the shown number: a cache of 3 is formatted from 6, and text parsed as 6 is cached
        ''' as 3.
        ''' </summary>
        Public Sub EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL(ByVal value As String)
                _Changed = True

                _TextBOX.Text = value

                If _RaiseEvents = True Then
                    _ClosestAmount = GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM
                End If
        End Sub

        ''' <summary>
        ''' Same write and cache refresh as EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL, but _Changed is
        ''' left untouched.
        ''' </summary>
        Public Sub IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(ByVal value As String)
                _TextBOX.Text = value


                If _RaiseEvents = True Then
                    _ClosestAmount = GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM
                End If
        End Sub

#End Region

        ''' <summary>
        ''' Forwards lost focus only while the edit flag is True. Got focus sets the flag, mouse up
        ''' and EFPHPIMGAKCNMCEODHJGIDNLGAHJLPJBPDNJ clear it, and jog and nudge hold it True only
        ''' while they raise their event.
        ''' </summary>
        Private Sub CheckLostFocus(ByVal sender As Squid.Control) Handles _TextBOX.OnLostFocus
            If CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = True Then
                RaiseEvent ADLFDGIGJNHIGJPKINEBIBMINIODMNCKOABE(sender)
            End If
        End Sub

        ''' <summary>
        ''' Runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns False for 2524. It walks
        ''' space-separated words, adding each length plus 1 for the space, until the running end
        ''' reaches the caret. The clamp keeps the last word, which has no trailing space, inside
        ''' the text. Example: text "ab cd" with caret 4 gives 3 on the first word (below 4) and 6
        ''' clamped to 5 on the second, so the caret goes to 5 and Select gets 3 and 5. Empty text
        ''' splits into one empty word, giving Select(0, 0).
        ''' </summary>
        Public Sub AIDPIKIHBCFDOJDJBCFDBGDJCBJFNKEKAHGE()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2524) = False Then
                Dim cursorPos As Integer = _TextBOX.GetCursor()
                Dim wordEnd As Integer
                Dim words As String()
                Dim wordStart As Integer
                Dim text As String = _TextBOX.Text
                Dim i As Integer

                words = text.Split(" "c)
                wordEnd = 0
                wordStart = 0

                For i = 0 To words.GetUpperBound(0)
                    wordEnd += words(i).Length + 1

                    If wordEnd > _TextBOX.Text.Length Then
                        wordEnd = _TextBOX.Text.Length
                    End If

                    If wordEnd >= cursorPos Then
                        _TextBOX.SetCursor(wordEnd)
                        _TextBOX.[Select](wordStart, wordEnd)
                        Return
                    End If

                    wordStart = wordEnd
                Next
            End If
        End Sub

#Region " Begin Events "

#Region " Got Focus "

        ''' <summary>
        ''' Turns on LNEHGKCBJJPOLBFOINJBJHPBLLJPFOCKAPPM and GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ,
        ''' which mouse up turns off again, and sets the edit flag. It then registers with
        ''' MGJDCHGCCDKNPDMFMDFFBPFPFMGALLCOKLGF when loading and makes the two shared calls.
        ''' DDDMFJJGDIEBPMIPEPCJFLBFMGDLKAAOBHOK is raised last, so listeners see all of that state
        ''' already set.
        ''' </summary>
        Private Sub TextBox_GotFocus(ByVal sender As Squid.Control) Handles _TextBOX.OnGotFocus
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.LNEHGKCBJJPOLBFOINJBJHPBLLJPFOCKAPPM(True)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ(True)

            CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = True

            If _Loading = True Then
                MGJDCHGCCDKNPDMFMDFFBPFPFMGALLCOKLGF(Me)
            End If

            ACICCGPFOBPDPCOPFEHOPKMBCIEKFOHBNFBK(False)
            JPIBJFGKEOOPJAMMMONNBLCAMOHENCAIEPKE(Me, True, "")

            RaiseEvent DDDMFJJGDIEBPMIPEPCJFLBFMGDLKAAOBHOK(sender)
        End Sub

#End Region

#Region " Mouse Click "

        ''' <summary>
        ''' Acts only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns True for 2532, _Loading is
        ''' True, HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB returns an object, and
        ''' IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ is set.
        ''' Diff is the y of NMOIBIAFOAJJILIEHNJFBCAMMFDNOODIBHLN minus the y of
        ''' HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.
        ''' </summary>
        Public Sub KCIGLCBEKOOBLIKKGCOBGKHEEPKJEBDKJFDC(ByVal sender As Squid.Control)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2532) = True Then
                If _Loading = False Then
                    Return
                End If

                If HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB() Is Nothing Then
                    Return
                End If

                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ = True Then

                    Dim Diff As Single = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).NMOIBIAFOAJJILIEHNJFBCAMMFDNOODIBHLN.y - DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.BOIGIHFFKNECFGHLPOJCEGAPLMLJPKMDIJGE.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y

                    ' Diff between -5 and 5, ends included, raises nothing. A larger positive Diff
                    ' goes to AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL with bounds 5..50 and 0..1, and
                    ' the result is raised as a Single with IsAdd False. The negative side uses
                    ' -50..-5 and -1..0. Each side then marks _IsValue and calls
                    ' PJJOKNMJIMDBCOGCDBJGHIDLGMPFLLGACHPN with its direction.
                    If Diff > 5.0F Then
                        RaiseEvent IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE(sender, CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Diff, 5.0, 50.0, 0.0, 1.0)), False)
                        _IsValue = True
                        HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB().PJJOKNMJIMDBCOGCDBJGHIDLGMPFLLGACHPN(True)
                    End If

                    If Diff < -5.0F Then
                        RaiseEvent IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE(sender, CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Diff, -50.0, -5.0, -1.0, 0.0)), False)
                        _IsValue = True
                        HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB().PJJOKNMJIMDBCOGCDBJGHIDLGMPFLLGACHPN(False)
                    End If

                End If

            End If

        End Sub

#End Region

#Region " Mouse Down "

        ''' <summary>
        ''' If the last drag raised a change, clears _IsValue and sends True then False to
        ''' LDHCOGCHLJENPEIOJEDALHBKEMFENCENCKEF. When HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB returns
        ''' Nothing here, the method exits before focusing the box.
        ''' </summary>
        Public Sub PFDLCJNCJLBMPMAJKIOJFNKBGBCHNCONPEDP(ByVal sender As Squid.Control)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.JDPNDFJDBKJDFFDIEEDAIGBCPNDIAPOLFFJK(False)
            If _IsValue = True Then
                _IsValue = False
                If HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB() Is Nothing Then
                    Exit Sub
                End If
                HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB().LDHCOGCHLJENPEIOJEDALHBKEMFENCENCKEF(True)
                HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB().LDHCOGCHLJENPEIOJEDALHBKEMFENCENCKEF(False)
            End If

            _TextBOX.Focus()
        End Sub

#End Region

#Region " Key Down "

        ''' <summary>
        ''' Runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns False for 2536. Listeners
        ''' get the raw key through JBCOFDEBCOOHPGPGOEKEEBELILFLAAECNBKN before any handling below.
        ''' </summary>
        Public Sub KOMKCLHPKDNCPOLKAJJDLLDAIKCFGOHOKFLL(ByVal sender As Squid.Control, ByVal e As Squid.KeyEventArgs)

            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2536) = False Then

                RaiseEvent JBCOFDEBCOOHPGPGOEKEEBELILFLAAECNBKN(sender, e)

                ' While MAIPOGOCCLDGAPDLBIFDPOJKEIHBPHEBDGOG is True, every key press is cancelled
                ' and only A, C, X and V are acted on, each checked through
                ' FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC.
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA.MAIPOGOCCLDGAPDLBIFDPOJKEIHBPHEBDGOG = True Then
                    e.Cancel = True
                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.A) = True Then
                        _TextBOX.[Select](0, _TextBOX.Text.Length)
                    End If

                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.C) = True Then
                        ' Clipboard.SetText throws on an empty string, so copying happens only
                        ' when the selection is non-empty.
                        If _TextBOX.Selection = "" = False Then
                            System.Windows.Forms.Clipboard.SetText(_TextBOX.Selection)
                        End If
                    End If

                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.X) = True Then
                        If _TextBOX.Selection = "" = False Then
                            System.Windows.Forms.Clipboard.SetText(_TextBOX.Selection)
                            ' Cuts by removing SelectionEnd minus SelectionStart characters at
                            ' SelectionStart, with the caret placed before the new text is
                            ' assigned. Example: "hello" with selection 1..3 becomes "hlo" with
                            ' the caret at 1.
                            Dim newText As String = _TextBOX.Text.Remove(_TextBOX.SelectionStart, _TextBOX.SelectionEnd - _TextBOX.SelectionStart)
                            _TextBOX.SetCursor(_TextBOX.SelectionStart)
                            _TextBOX.Text = newText
                        End If

                    End If

                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.V) = True Then
                        Dim Filler As String = System.Windows.Forms.Clipboard.GetText

                        ' Pasted text longer than 100 characters, or containing the
                        ' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137232) string, is reported through
                        ' GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP. It is then emptied, so the insert
                        ' below adds nothing.
                        If Filler.Length > 100 Or Filler.Contains(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137232)) Then
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137238))
                            Filler = ""
                        End If

                        ' Replaces the selection and leaves the caret just after the pasted part.
                        ' Example: "hello" with selection 1..3 and filler "XY" gives "hXYlo" with
                        ' the caret at 1 + 2 = 3.
                        If _TextBOX.Selection = "" = False Then
                            Dim newText As String = _TextBOX.Text.Remove(_TextBOX.SelectionStart, _TextBOX.SelectionEnd - _TextBOX.SelectionStart)
                            newText = newText.Insert(_TextBOX.SelectionStart, Filler)
                            Dim Cursor As Integer = _TextBOX.SelectionStart + Filler.Length
                            _TextBOX.Text = newText
                            _TextBOX.SetCursor(Cursor)
                        Else
                            ' With no selection, the filler is inserted at the caret, and the
                            ' caret then goes to the end of the whole text rather than just after
                            ' the filler.
                            _TextBOX.Text = _TextBOX.Text.Insert(_TextBOX.GetCursor, Filler)
                            _TextBOX.SetCursor(_TextBOX.Text.Length)
                        End If

                    End If

                Else

                    ' With a selection, Left and Right collapse it to its start or end and cancel
                    ' the default caret move.
                    If _TextBOX.Selection.Length > 0 Then

                        If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.LEFTARROW) = True Then
                            _TextBOX.SetCursor(_TextBOX.SelectionStart)
                            e.Cancel = True
                        End If

                        If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.RIGHTARROW) = True Then
                            _TextBOX.SetCursor(_TextBOX.SelectionEnd)
                            e.Cancel = True
                        End If

                    End If

                    ' Return raises FIDCBLGDPHOGKBFEKGLBHINJFNFFHAANHIKA here and then also takes
                    ' the exit path below.
                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.RETURN) = True Then
                        RaiseEvent FIDCBLGDPHOGKBFEKGLBHINJFNFFHAANHIKA(Me)
                    End If

                    ' Return or Tab marks a keyed exit before focusing Desktop, so the resulting
                    ' mouse-up path does not hold edit mode. It cancels the key, clears
                    ' MAPMEBCOGDMIFPNMGMEIIBKEEIBPMBJJMHLM on entries 15 and 28, and raises
                    ' NLJHIFGPNOILOJELLDHEJCCHNDGFMJHJKDCK.
                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.RETURN) Or DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.TAB) Then
                        _KeyExit = True
                        Desktop.Focus()
                        e.Cancel = True
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA(15).MAPMEBCOGDMIFPNMGMEIIBKEEIBPMBJJMHLM = False
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA(28).MAPMEBCOGDMIFPNMGMEIIBKEEIBPMBJJMHLM = False
                        RaiseEvent NLJHIFGPNOILOJELLDHEJCCHNDGFMJHJKDCK(Me)
                    End If

                    ' Escape takes the same exit path but clears entry 1 instead of 15 and 28, and
                    ' does not raise FIDCBLGDPHOGKBFEKGLBHINJFNFFHAANHIKA.
                    If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.ESCAPE) Then
                        _KeyExit = True
                        Desktop.Focus()
                        e.Cancel = True
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.OIPGOODHAPOBNKGEKLNEOBACDHLGHLHMJPAA.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA(1).MAPMEBCOGDMIFPNMGMEIIBKEEIBPMBJJMHLM = False
                        RaiseEvent NLJHIFGPNOILOJELLDHEJCCHNDGFMJHJKDCK(Me)
                    End If
                End If
            End If
        End Sub

#End Region

        ''' <summary>
        ''' The base update runs first. While the edit flag and _Loading are both True, each update
        ''' passes Me to CFLFCIPBOKCJEABPJPAKODIABEKJIOJKPJKK, which requires
        ''' HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB to return an object in that state.
        ''' </summary>
        Protected Overrides Sub OnUpdate()

            MyBase.OnUpdate()
            If CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = True Then
                If _Loading = True Then
                    HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB().CFLFCIPBOKCJEABPJPAKODIABEKJIOJKPJKK(Me)
                End If
            End If

        End Sub

#Region " Mouse Up "

        ''' <summary>
        ''' Acts only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns True for 2540. val2 comes
        ''' from PMNIDGNBCOOBLBPKHCHOEHAEJKKGPFFDLNKH for the current hot control, and is forced
        ''' True while loading when CAIIILOFBBKDNBFLMMNCFEDOKDEFJEFELLCM returns True.
        ''' </summary>
        Private Sub TextBox_MouseUp(ByVal sender As Squid.Control)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2540) = True Then
                Dim val As Boolean
                Dim CheckHot As Squid.Control = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.HotControl

                Dim val2 As Boolean = False
                val = False

                val2 = PMNIDGNBCOOBLBPKHCHOEHAEJKKGPFFDLNKH(CheckHot)

                If _Loading = True Then
                    If HGHMMAEEJIANNIHODGKOJDGLAJPBHGDLAGCB().CAIIILOFBBKDNBFLMMNCFEDOKDEFJEFELLCM() = True Then
                        val = True
                        val2 = True
                    End If
                End If

                ' Turns off the two flags got focus turned on, in the reverse order.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.GNEAHFNFBDMFNHEHLPFAPGGKKMKFGCHJPPGJ(False)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.LNEHGKCBJJPOLBFOINJBJHPBLLJPFOCKAPPM(False)

                ' When val2 is True and no key caused the exit, edit mode stays on and nothing is
                ' committed.
                If val2 = True And _KeyExit = False Then
                    CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = True
                    Exit Sub
                End If

                _KeyExit = False

                If _RaiseEvents = True Then
                    ' CSng rounds the parsed Double to single precision before it is stored, so
                    ' 0.1 is cached as about 0.100000001490116.
                    _ClosestAmount = CSng(GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM)
                    UpdateText(False)
                End If

                ' Commit path: hands the box to JDHKIKKAEOKPLOBJGEGEKLEABBOHNEHCLGAI, clears the
                ' edit flag, then runs EFPHPIMGAKCNMCEODHJGIDNLGAHJLPJBPDNJ.
                JDHKIKKAEOKPLOBJGEGEKLEABBOHNEHCLGAI(_TextBOX)
                CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = False
                EFPHPIMGAKCNMCEODHJGIDNLGAHJLPJBPDNJ()

            End If

        End Sub

#End Region

        ''' <summary>
        ''' Ends editing by clearing the edit flag, calling HOFCPAJDAKKNCJGKBCPCBOFODAELGCGJLFDM
        ''' with False, then EECDCCNMBOFLBHMNAFDEOALLBPLLAPCLPFLH and
        ''' DFGODJIPDEHGCDOGKHBBHADAEGNFELEEFBML in that order. It is public, so other code can end
        ''' editing without a mouse up.
        ''' </summary>
        Public Sub EFPHPIMGAKCNMCEODHJGIDNLGAHJLPJBPDNJ()

            CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = False
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.HOFCPAJDAKKNCJGKBCPCBOFODAELGCGJLFDM(False)

            EECDCCNMBOFLBHMNAFDEOALLBPLLAPCLPFLH()
            DFGODJIPDEHGCDOGKHBBHADAEGNFELEEFBML()

        End Sub

#Region " Text Changed "

        ''' <summary>
        ''' Copies the argument's text into the box unless it equals the
        ''' KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137278) string. It then re-parses, forces a
        ''' reformat through UpdateText(True), and re-raises the same arguments.
        ''' </summary>
        Private Sub TextBox_TextChanged(ByVal args As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
            If args.IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA <> FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137278) Then
                _TextBOX.Text = args.IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA
            End If

            If _RaiseEvents = True Then
                _ClosestAmount = GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM
                UpdateText(True)
            End If

            RaiseEvent GILFMKGFFDPHNCMMHEAMAIOHAEMGHEKCGGKK(args)
        End Sub

#End Region

#Region " Get Selected Number "

        ''' <summary>
        ''' Formats a value as text by kind, and only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF
        ''' returns False for 2544. Number uses 3 as the second argument and Decimal uses 2.
        ''' Diameter formats twice the amount, so the value is held as a radius. Mass passes 0.0 as
        ''' its second argument.
        ''' </summary>
        Public ReadOnly Property MCIPDKHMNJFOPDJMKACCJFNJFLHGGFDDMCDC(ByVal amount As Double) As String
            Get
                If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2544) = False Then
                    Select Case CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Number
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFBCGOKKCFMBFOLANGAILFCIBJAFBMPNNOMH(amount, 3)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Angle
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GAGJPACFHMPFNEDDPBOEPDPMIBJGFPHOAFMP(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Radius
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PBNDOBDLJMCGAMMELIPJJIJMMHELIGHALAPP(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Diameter
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PBNDOBDLJMCGAMMELIPJJIJMMHELIGHALAPP(amount * 2.0)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Time
                            Return GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.BFKMKHCEGHAKAFMCEOGBAGIMCMPKMJIDPCAO(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Duration
                            Return GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.MMBHDNPBLEHBHCAJLLLOPBLMGNKFDNHPKJJO(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.[Decimal]
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GBPFELEDFCDOCLLLFPMPKODOANOIKGOABDGH(amount, 2)
                        ' Custom shows a message box and then reaches the final Return Nothing,
                        ' the same result as an unmatched kind or a True gate result.
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Custom
                            MsgBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137298), MsgBoxStyle.OkOnly, Nothing)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Mass
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAAHADKNLLDIGOGMDPHKECLAEAPPKKOCOBOB(amount, 0.0)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Density
                            Return GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.NACGPFEECABHKOJPLDANMGBNNMAMHOIIFALK(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Luminosity
                            Return GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.HILLHHMDLBKHCOEOGHPGBOJJKBCODFKOBONP(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Percent
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JBHGNDJNBEIGJKMDCMKAEPICCLAOCAOHPPDA(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Temperature
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CMENNOGEFKMFCLHPMOFNILPFOLGGPEPJFCAO(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Velocity
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.OKEDOFMEAKNEBNJKOBHIHDOCDHILJNBBFLED(amount)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Longitude
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JAADFMHPDCGFNBHIDBMODHMPKPDHELKONCPG(amount)
                    End Select
                End If
                Return Nothing
            End Get
        End Property

#End Region

#Region " Get Number As String "

        ''' <summary>
        ''' The getter parses the box text by kind and only when
        ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns False for 2548. Diameter halves the parsed
        ''' number and Custom parses like Decimal. Longitude, which has no case here, and a True
        ''' gate result both give 0.
        ''' </summary>
        Public Property GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() As Double
            Get
                If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2548) = False Then
                    Select Case CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Number
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Angle
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DALHFCBDDCAJCALNACLKIMHGDEHFBLEEMCGK(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Radius
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(_TextBOX.Text, 0)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Diameter
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(_TextBOX.Text, 0) * 0.5

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Time
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GOCCNJJCLBDBFHEHFLBCEEPMJIILJKIODCDI(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Duration
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EGDBBOLGGBILEHOGLEKDEIHINGBADKFGHPBB(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.[Decimal]
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Custom
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Mass
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFMBPHABPMAKOMHOOAEBEGACKHCPBEIOHHNB(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Density
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KBJIIPMHHPNKJDJMLABHCLJGCKOAECMGFIHO(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Luminosity
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DAKFEELIENKJPFNBNHMDBFGIOEHKIIKPOOAJ(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Percent
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AMBNNLKJMOPMOOOGALABKCDOODLAGAAPGGEF(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Temperature
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ECLMPPEECPPKMKCOBGMFLJGOAKHHAHLBHCEF(_TextBOX.Text)

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Velocity
                            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GNCLLLNLIKAKOIKDLKCLPOCKBAMELMBDHAOO(_TextBOX.Text)

                    End Select
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                ' Formats through the indexed property and writes through
                ' EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL. With _RaiseEvents on, that write reads the
                ' getter again, so the cache holds the value parsed back from the formatted text.
                EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL(MCIPDKHMNJFOPDJMKACCJFNJFLHGGFDDMCDC(value))
            End Set
        End Property

#End Region

#Region " Key Press "

        ''' <summary>
        ''' Acts when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns True for 2552. When
        ''' JJKDJOKIPPFGHHBMBNNJEHIGAMHMBINMJDGD() is 0.45 or less, the step is the
        ''' IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG result of the text, parsed by the kind's parser.
        ''' Percent always steps by 1.0. Velocity and Longitude have no case, so Change stays 0 and
        ''' the event carries 0.
        ''' </summary>
        Private Sub JogValue(ByVal Add As Boolean)

            Dim Change As Double

            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2552) = True Then

                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).JJKDJOKIPPFGHHBMBNNJEHIGAMHMBINMJDGD() > 0.45F = False Then

                    Select Case CLKPLHMEDGFEJEJPJGHLAPOJNDBHBPECCCPC

                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Number
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Temperature
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ECLMPPEECPPKMKCOBGMFLJGOAKHHAHLBHCEF(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Angle
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DALHFCBDDCAJCALNACLKIMHGDEHFBLEEMCGK(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Radius
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text), 0)
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Diameter
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text), 0) * 0.5
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Time
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GOCCNJJCLBDBFHEHFLBCEEPMJIILJKIODCDI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Duration
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EGDBBOLGGBILEHOGLEKDEIHINGBADKFGHPBB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.[Decimal]
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Custom
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Mass
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFMBPHABPMAKOMHOOAEBEGACKHCPBEIOHHNB(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Density
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KBJIIPMHHPNKJDJMLABHCLJGCKOAECMGFIHO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Luminosity
                            Change = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DAKFEELIENKJPFNBNHMDBFGIOEHKIIKPOOAJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IGJKODENAKJJBOCCPIHFIOAOBEPGGFPIEBHG(_TextBOX.Text))
                        Case PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO.Percent
                            Change = 1.0
                    End Select

                    ' The edit flag is True only while the step is raised, so handlers see it set.
                    ' The caret moves to the end and the box is refocused whether or not a step
                    ' was raised.
                    CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = True

                    If Add = True Then
                        RaiseEvent IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE(_TextBOX, 1.0 * Change, True)
                    Else
                        RaiseEvent IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE(_TextBOX, -1.0 * Change, True)
                    End If

                    CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = False
                End If

                _TextBOX.SetCursor(_TextBOX.Text.Length)

                _TextBOX.Focus()
            End If

        End Sub

        ''' <summary>
        ''' The counterpart of JogValue, which handles values of 0.45 or less. When
        ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF returns False for 2556 and the value is above 0.45,
        ''' it raises a fixed 0.05 step, positive or negative, with IsAdd False. The box name is
        ''' also compared with a fixed string to decide whether PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN
        ''' is called.
        ''' </summary>
        Private Sub NudgeValue(ByVal Add As Boolean)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2556) = False Then

                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).JJKDJOKIPPFGHHBMBNNJEHIGAMHMBINMJDGD() > 0.45F Then

                    CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = True
                    If Add = True Then
                        RaiseEvent IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE(_TextBOX, 0.05, False)
                        If _TextBOX.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137336) Then
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.AGBMEBGPBPHCHBNNOBHHNMEICIFFOJKMNBJD.PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137356))
                        End If
                        _TextBOX.SetCursor(_TextBOX.Text.Length)

                    Else
                        RaiseEvent IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE(_TextBOX, -0.05, False)
                        If _TextBOX.Name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137412) Then
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.AGBMEBGPBPHCHBNNOBHHNMEICIFFOJKMNBJD.PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(137432))
                        End If
                        _TextBOX.SetCursor(_TextBOX.Text.Length)
                    End If

                    CHCAOKDHPKPFJDMFHLJDGKABABDKLHDAMKAA = False
                End If
            End If

        End Sub

#End Region

        ''' <summary>
        ''' One-way switch that enables cache refresh and UpdateText throughout the class.
        ''' </summary>
        Public Sub OFAMFCKCBKINIKADHDBBMBPPFBBODNMAHKCC()
            _RaiseEvents = True
        End Sub

#Region " Key Down "

        ''' <summary>
        ''' Raises the click event first, then refreshes the cache from the text and reformats it
        ''' without forcing.
        ''' </summary>
        Private Sub TextBox_MouseClick(ByVal sender As Squid.Control) Handles _TextBOX.OnMouseClick
            RaiseEvent CJICDBBHINOOHJIHDKEABBAPHNJIENEAJDIA(sender)

            If _RaiseEvents = True Then
                _ClosestAmount = CSng(GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM)
                UpdateText(False)
            End If
        End Sub

#End Region

#Region " Jog Control "

        ''' <summary>
        ''' Matches the signature of the IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE delegate. It combines
        ''' the cached value with Amount through ACAJOEPGJOFPFAAFBBICCOKGFKIEHEDHICNJ, passing
        ''' IsAdd, rounds the result to single precision, and forces a reformat.
        ''' </summary>
        Private Sub Jog_Changed(ByVal sender As Object, ByVal Amount As Double, ByVal IsAdd As Boolean)

            If _RaiseEvents = True Then
                _ClosestAmount = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ACAJOEPGJOFPFAAFBBICCOKGFKIEHEDHICNJ(_ClosestAmount, Amount, IsAdd))
                UpdateText(True)
            End If

        End Sub

        ''' <summary>
        ''' Rewrites the text from the cache unless HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP() returns
        ''' True and force is False. The write goes through EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL, so
        ''' _Changed is set and the cache is re-parsed from the text just written.
        ''' </summary>
        Private Sub UpdateText(ByVal force As Boolean)

            If HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP() = False _
            Or force = True Then
                EGMOIBGDEAEHEBEGHJMHLEPHINPOKNLBHGHL(MCIPDKHMNJFOPDJMKACCJFNJFLHGGFDDMCDC(_ClosestAmount))
            End If

        End Sub

#End Region

#End Region

        ''' <summary>
        ''' Delegate types for the events above. KDDMFFOKMFFMGEKPFPGPPGEJFCOMCKEICNDD carries the
        ''' amount and IsAdd flag, POIDALBHKDPOCBLBDEBMPHJLOBDICBDBGKPF carries key arguments,
        ''' LEPHHFACPGEBNBNFKPBIBODCJAOOCBIJGKAB carries text-change arguments, and the others pass
        ''' only a sender.
        ''' </summary>
        Public Delegate Sub BBHKGNBPIPIDAAHODJNEMLFCBDALGHLKHGHA(ByVal sender As Object)
        Public Delegate Sub IDOCIBEPDIKGOKAJKMDNKLOLAHCPDJCJNPAI(ByVal sender As Object)
        Public Delegate Sub ILLIEPKFMFBPJANBDKIBJNHLJMHEJJBOKPLO(ByVal Sender As Object)
        Public Delegate Sub KCHPJCPJLAGBHBHHBKFKKMNPPAEMFPENJINO(ByVal sender As Object)
        Public Delegate Sub KDDMFFOKMFFMGEKPFPGPPGEJFCOMCKEICNDD(ByVal sender As Object, ByVal Amount As Double, ByVal IsAdd As Boolean)
        Public Delegate Sub LAKIAECKGEKOHFOKBEECOJPIBNLHCJOBLFIG(ByVal sender As Squid.Control)
        Public Delegate Sub LEPHHFACPGEBNBNFKPBIBODCJAOOCBIJGKAB(ByVal popup As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
        Public Delegate Sub POIDALBHKDPOCBLBDEBMPHJLOBDICBDBGKPF(ByVal sender As Squid.Control, ByVal e As Squid.KeyEventArgs)

    End Class
End Namespace
