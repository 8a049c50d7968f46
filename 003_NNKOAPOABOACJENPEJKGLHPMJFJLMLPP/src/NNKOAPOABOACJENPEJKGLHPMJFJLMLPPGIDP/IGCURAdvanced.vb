' Keeps a hint string for each control and, every frame, fades a floating hint panel in near the
' pointer once it has rested on a hinted control long enough, and fades it out otherwise. AddHint
' fills the table, storing an optional second part after a vbBack separator, and IGCURHud.SetText
' splits the text on that separator. Initialize creates the panel and fader only once, and it must
' run before Update, which uses hintHud without a check. Update reads the control under the
' pointer and advances hoverTime or awayTime. It then drives the fader and copies the fader's
' opacity and visibility onto the panel.
Imports System.Math
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' Class that handles the hinting system.
''' </summary>
Public Class IGCURAdvanced
    Public Const LanguagePrefix As String = "igcur**" 'Used to keep track of with the language file

    Dim isInitialized As Boolean
    Dim hintHud As IGCURHud
    ''' <summary>
    ''' Each control has at most one hint, and a two-part hint is stored as the primary text,
    ''' vbBack, then the secondary text.
    ''' </summary>
    Dim hints As Dictionary(Of Squid.Control, String)
    Dim hintFader As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Dim hoverTime As Double

    Dim trackedControl As Squid.Control
    Dim showDelay As Single
    Dim resetDelay As Single
    Dim shownControl As Squid.Control
    ''' <summary>
    ''' This is the control that was under the pointer in the click branch of Update. Hover time
    ''' does not grow while the pointer stays on it, so the hint does not come back until the
    ''' pointer leaves.
    ''' </summary>
    Dim clickedControl As Squid.Control
    ''' <summary>
    ''' hoverTime is reset only after this exceeds resetDelay, so moving between hinted controls
    ''' within that time keeps the earlier hover time and the next hint can appear at once.
    ''' </summary>
    Dim awayTime As Double

    Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()

        hints = New Dictionary(Of Squid.Control, String)
        hintFader = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    End Sub

    ''' <summary>
    ''' Add a hint to a Control.
    ''' </summary>
    Sub AddHint(ByVal control As Squid.Control, ByVal hint As String)
        AddHint(control, hint, "")
    End Sub

    ''' <summary>
    ''' Add a hint to a Control.
    ''' </summary>
    Sub AddHint(ByVal control As Squid.Control, ByVal hint As String, ByVal secondaryHint As String)
        ' Removing the old entry first lets a repeat call replace the hint, because Dictionary.Add
        ' throws on a duplicate key.
        If hints.ContainsKey(control) = True Then
            hints.Remove(control)
        End If

        If secondaryHint = "" Then
            hints.Add(control, hint)
        Else
            ' A hint that itself contains vbBack would also be split at that point by SetText.
            hints.Add(control, hint & vbBack & secondaryHint)
        End If
    End Sub

    ''' <summary>
    ''' Remove a hint.
    ''' </summary>
    Sub RemoveHint(ByVal control As Squid.Control)
        If hints.ContainsKey(control) = True Then
            hints.Remove(control)
        End If
    End Sub

    ''' <summary>
    ''' Initialize the GUI.
    ''' </summary>
    Sub Initialize()
        ' This guard stops repeat calls from adding a second panel to the controls collection.
        If isInitialized = False Then
            hintHud = New IGCURHud
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.Controls.Add(hintHud)

            hintFader.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            hintFader.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(0.7F)

            ' Both delays use the units of ElapsedGlobal. With these values, a hint appears once
            ' hoverTime passes 1, and hover time clears once awayTime passes 2.
            showDelay = 1
            resetDelay = 2

            isInitialized = True
        End If
    End Sub

    ''' <summary>
    ''' Called every frame.
    ''' </summary>
    Sub Update()
        ' Returning here skips the fader update and panel placement below, so the panel keeps its
        ' opacity, visibility and position from the last frame.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2868) = True Then
            Exit Sub
        End If

        Dim hoverControl As Squid.Control = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.HotControl

        ' When any of entries 1 to 3 reports the flag, hover time clears and the fader gets the
        ' same call used for hiding elsewhere. The control under the pointer is remembered so its
        ' hint stays down.
        If (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(1).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ Or _
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(2).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ Or _
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.IPJLENIGOJEKPFJDBMNKCGKPCJNPPNNCOHBL(3).CCJMHHGDLFGGPHPMBIINMOIODNDFJIAFOFGJ) Then

            hoverTime = 0

            hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()

            clickedControl = hoverControl
            Exit Sub

        End If

        ' The root container itself counts as having no control under the pointer, so it takes the
        ' away branch.
        If Not hoverControl Is Nothing And Not hoverControl Is DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK Then
            ' When this check is False, the method returns before the fader update and panel
            ' placement at its end.
            If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.JONHLGMBJADGGGMCPIOALKMFAENDLMOIBCDC() Then
                hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
                Return
            End If

            If hints.ContainsKey(hoverControl) Then
                Dim Text As String = hints.Item(hoverControl)

                ' A TextBox takes precedence over the text checks. A hint equal to the looked-up
                ' string is blanked, which hides it further down.
                If TypeOf hoverControl Is Squid.TextBox Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.SECONDARY_HINT)
                ElseIf Text = "" Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.IMPORTANT_HINT)
                ElseIf Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(156458) Then
                    Text = ""
                Else
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.PRIMARY_HINT)
                End If

                ' The text is refreshed every frame after the delay, but the fader call runs only
                ' when the hovered control changes.
                If hoverTime > showDelay Then
                    hintHud.SetText(Text)

                    If Not shownControl Is hoverControl Then
                        hintFader.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
                        shownControl = hoverControl
                    End If
                End If


                ' For example, with frames of 0.016, hoverTime passes the delay of 1 after about
                ' 63 frames.
                If clickedControl IsNot hoverControl Then
                    hoverTime += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.ElapsedGlobal
                    awayTime = 0
                End If

                ' If the parent is of this type and its check returns True, the hint is hidden
                ' even while the control is hovered.
                If TypeOf hoverControl.Parent Is AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL Then
                    Dim Window As AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL = hoverControl.Parent

                    If Window.HDAKDBIDAGGFJCMBOPGFGELKANBMMOODAGNP() = True Then
                        hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
                    End If
                End If

                If Text = "" Then
                    hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
                End If
            Else
                ' This branch handles a control that has no hint.
                If TypeOf hoverControl Is Squid.Button Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.PRIMARY_HINT)
                Else
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()
                End If

                hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()

                shownControl = Nothing
                clickedControl = Nothing

                ' Away time keeps growing while unhinted controls are hovered, until hover time
                ' resets.
                awayTime += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.ElapsedGlobal

                If awayTime > resetDelay Then
                    hoverTime = 0
                End If
            End If
        Else
            ' This mirrors the unhinted-control branch but has no Button case.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.OCDKFHOMBIGNMJKLEHDFGOMIFBCNACOHJIAM()

            hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()

            shownControl = Nothing
            clickedControl = Nothing

            awayTime += DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.ElapsedGlobal

            If awayTime > resetDelay Then
                hoverTime = 0
            End If
        End If

        'Tooltips
        hintFader.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()

        ' The opacity and visibility are read only after the fader update, so they reflect this
        ' frame's calls.
        hintHud.Opacity = hintFader.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        hintHud.Visible = hintFader.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()

        If hintFader.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() = True Then
            ' The panel is requested 20 pixels right of and below the pointer; for example, a
            ' pointer at (100,50) gives (120,70). The panel size and the point (10,10) are passed
            ' to the same helper.
            hintHud.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.NAKLIPINDCHCHHCEFKODJMCFFONMIPIOEOBE(New Point(CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.x) + 20, CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DDCIBICOAKGGABNJMCMJGPJDHJHIIPIMLFNK.ABKIBLPCLBFHMDMLNDAMHFJGKLNCGMIPHHMC.HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM.y) + 20), hintHud.Size, New Point(10, 10))
        End If
    End Sub

    Sub OpenContextMenu()
        ' The panel is parked off-screen. Update moves it back only when the fader reports it as
        ' visible.
        hintHud.Position = New Point(-10000, -10000)
        hintFader.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
    End Sub

    Sub CloseContextMenu()
        ' Only the fader is told here, and Update handles the panel's position on a later frame.
        hintFader.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
    End Sub
End Class
End Namespace
