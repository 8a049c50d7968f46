' A search panel that finds objects whose names contain the typed text and steps through the
' matches. DoSearch, run from a text-field event or the Return key, scans object numbers from 1 to
' the last one. It keeps each object whose lowercased name contains the trimmed, lowercased query
' and that passes a per-object check, and stores the matches in results from slot 1 on. The shared
' index field picks the current match: Next, Previous and the arrow keys move it by one, and
' FindNext wraps it before acting on that match. The close button, Escape and CloseSearchBox all
' go through ToggleSearchBox.
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.AIELNIDMECGJKDOFMPELEMHLMGNGLDGOCDOP.LGIHLAIPGGHJHHAFMOCFDNNOLALMHFFHFHAF
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.OBEOLLINDDHAFNCFMEEGAPFMLIALOEAKPKPO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class SearchBox
    Inherits Squid.FlowLayoutPanel

    Public WithEvents txtFind As AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
    Public WithEvents btnNext As Squid.Button
    Public WithEvents btnPrev As Squid.Button
    Public WithEvents labInfo As Squid.Label
    Public WithEvents labMain As Squid.Label

    Public Fader As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    ''' <summary>
    ''' One-based position of the current match in results. FindNext wraps it into the range 1 to
    ''' the last filled slot.
    ''' </summary>
    Private index As Integer

    ''' <summary>
    ''' Slot 0 is never filled, so the upper bound equals the number of matches and loops start at
    ''' 1.
    ''' </summary>
    Private results() As MANADOCDLDBOGFKEFHOKDNNKBKIOMBJNNNGB

    Public WithEvents Close As GuiButton 'Close search

    Public Sub Setup()

        ' Captions come from a numbered text lookup rather than literals.
        Me.btnNext.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171370)
        Me.btnPrev.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171386)
        Me.labMain.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171402)

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Me.Close, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171414))

    End Sub

    ''' <summary>
    ''' The fader is advanced first, and visibility and opacity are then copied from it, so the
    ''' panel follows the fader's state.
    ''' </summary>
    Public Sub HideAll()

        Fader.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Me.Visible = Fader.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()
        Me.Opacity = Fader.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()

    End Sub

    ''' <summary>
    ''' Clears the query, buttons and info text. The stored results and index are left as they were.
    ''' </summary>
    Public Sub OpenSearchBox()

        Me.txtFind.IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ("")
        DisableNextPrevButtons()
        Me.labInfo.Text = ""
        Me.txtFind.Focus()

    End Sub

    Private Sub CloseSearchBox()

        ToggleSearchBox()

    End Sub

    Public Sub ToggleSearchBox()

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.NHIEBBIPBDDGAFMEMPINDCOENPOLJBLKHKKA(Nothing)

    End Sub

    Public Sub UseResults()

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KJHEDKMAMKNIKPAIJJJFBMJMPOJBKKGDBLLD(True)

    End Sub

    Public Sub FindNext()

        ' A set flag makes FindNext do nothing, and likewise DoSearch with its own flag.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3212) = True Then Return

        ' Wraps in both directions. With 3 matches, index 0 becomes 3 and index 4 becomes 1.
        If index < 1 Then index = results.GetUpperBound(0)
        If index > results.GetUpperBound(0) Then index = 1

        ' Guards the empty case. With only slot 0 there is no match to act on.
        If results.GetUpperBound(0) > 0 Then
            ' The chosen match is acted on only if the same per-object check used while searching
            ' still passes. Its name is then appended to a looked-up prefix.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(results(index).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI) = True Then
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.HCINDCADBGNJNANJIIEGELILIFKJCMPNPADC(results(index).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171438) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(results(index).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI).Name)
            End If
        End If

    End Sub

    Private Sub DisableNextPrevButtons()

        Me.btnNext.Enabled = False
        Me.btnPrev.Enabled = False

    End Sub

    Private Sub EnableNextPrevButtons()

        Me.btnNext.Enabled = True
        Me.btnPrev.Enabled = True

    End Sub

    Private Sub DoSearch(ByVal sender As Object) Handles txtFind.ADLFDGIGJNHIGJPKINEBIBMINIODMNCKOABE

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3216) = True Then Return

        ' Resets to just the unused slot 0, so each search starts with no matches.
        ReDim results(0)

        Dim text As String = "", ti As Integer

        ' Matching ignores case and spaces at the ends of the query. For example, "  Tree "
        ' searches for "tree".
        text = txtFind.MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK().Trim(" "c).ToLower()
        txtFind.PEOKFHOBCDPCJNBAJLMFPFOCLGGGICFNDAHD()

        ' An empty query ends the search with the buttons disabled and the info text cleared.
        If text = "" Then
            DisableNextPrevButtons()
            Me.labInfo.Text = ""
            Exit Sub
        End If

        ti = 1
        Dim lastObject As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
        Do While ti <= lastObject
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ti).Name.ToLower().Contains(text) = True Then
                'found a result
                If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(ti) = True Then
                    ' Grows the array by one per match. The match is stored with its object number
                    ' and its lowercased name.
                    ReDim Preserve results(results.GetUpperBound(0) + 1)
                    results(results.GetUpperBound(0)) = New MANADOCDLDBOGFKEFHOKDNNKBKIOMBJNNNGB(ti, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ti).Name.ToLower())
                End If
            End If
            ti = ti + 1
        Loop

        ' Upper bound 0 means nothing matched. The field gets a state value, the buttons are
        ' disabled and a message is shown.
        If results.GetUpperBound(0) = 0 Then
            'no results
            txtFind.DALHFDGJHFLALPJFLKHCGOKIAMFEFLIDHLJL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KGIHCCCOKOKIGGFCILACLAGKNHEEDMPOGOEO)
            DisableNextPrevButtons()
            Me.labInfo.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171460)
            Exit Sub
        End If

        EnableNextPrevButtons()

        ' The order of matches comes from the comparison defined by the result type.
        Array.Sort(results)

        ' Exactly one match uses its own message. Otherwise the count is the upper bound, so 3
        ' matches gives "3" followed by the looked-up suffix.
        If results.GetUpperBound(0) = 1 Then
            Me.labInfo.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171492)
        Else
            Me.labInfo.Text = results.GetUpperBound(0) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(171520)
        End If

        ' Jumps to the first match only when the object number from this call is not already among
        ' the results.
        If ResultsContain(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LEIEHCJBCBLONILJNLHDFFLNEIPAFLCBLAAG()) = False Then
            index = 1
            FindNext()
        End If

    End Sub


    ''' <summary>
    ''' Linear scan over slots 1 to the last, comparing object numbers. It returns False when there
    ''' are no matches.
    ''' </summary>
    Public Function ResultsContain(ByVal objectIndex As Integer) As Boolean

        Dim lastResult As Integer = results.GetUpperBound(0)

        Dim i As Integer = 1
        Do While i <= lastResult
            If results(i).LMEGJLFPPKEFMEDJODDAKDENCJHDMOIGCDNI = objectIndex Then
                Return True
            End If
            i = i + 1
        Loop

        Return False

    End Function

    ''' <summary>
    ''' Press ENTER, ESCAPE and ARROW KEYS
    ''' </summary>
    Private Sub txtFind_KeyPress(ByVal c As Squid.Control, ByVal e As Squid.KeyEventArgs) Handles txtFind.JBCOFDEBCOOHPGPGOEKEEBELILFLAAECNBKN

        ' Each key is tested on its own, so several of these actions can run on one event. The
        ' arrows reuse the button handlers with no control passed.
        If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.DOWNARROW) = True Then btnNext_Click(Nothing)
        If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.UPARROW) = True Then btnPrev_Click(Nothing)

        'make return key work
        If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.[RETURN]) Then DoSearch(Nothing)
        ' Escape closes the panel the same way the close button does.
        If DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(Squid.Keys.ESCAPE) Then ToggleSearchBox()

    End Sub

    Private Sub btnNext_Click(ByVal c As Squid.Control) Handles btnNext.OnMouseClick

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KJHEDKMAMKNIKPAIJJJFBMJMPOJBKKGDBLLD(True)
        ' Only steps the index. FindNext does the wrapping, so moving past the last match goes
        ' back to the first.
        index = index + 1
        FindNext()

    End Sub

    Private Sub btnPrev_Click(ByVal c As Squid.Control) Handles btnPrev.OnMouseClick

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.KJHEDKMAMKNIKPAIJJJFBMJMPOJBKKGDBLLD(True)
        ' Stepping below 1 is wrapped by FindNext to the last match.
        index = index - 1
        FindNext()

    End Sub

    Private Sub btnClose_Click(ByVal c As Squid.Control) Handles Close.OnMouseClick

        ToggleSearchBox()

    End Sub

End Class
End Namespace
