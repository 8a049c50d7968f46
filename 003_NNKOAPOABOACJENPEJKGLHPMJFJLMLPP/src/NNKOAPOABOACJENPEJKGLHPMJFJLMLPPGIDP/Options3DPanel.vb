' Frame holding chk3D, cmd3DPopup and labOptions. UpdateText fills their captions and tooltips,
' and PopulateFromOptions copies a shared stored flag into chk3D. User events then route outward:
' toggling chk3D calls a shared routine, and clicking labOptions toggles the popup button.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class Options3DPanel
    Inherits Squid.Frame

    Public WithEvents chk3D As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO

    Public WithEvents cmd3DPopup As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM

    Public WithEvents labOptions As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE

    ''' <summary>
    ''' Each text comes from a lookup keyed by a different numeric id, so a caption change means
    ''' changing the key passed here.
    ''' </summary>
    Public Sub UpdateText()

        chk3D.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206832)
        labOptions.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206840)
        cmd3DPopup.CreateToolTip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206864), "", "", "")
        chk3D.CreateToolTip(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(206902), "")
    End Sub

    Public Sub PopulateFromOptions()

        ' Writing only when the values differ leaves chk3D untouched when it already matches the
        ' stored flag.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.CFLEEGGBMEAADINHKOAOHJGPIOBCPJKJGJOE <> chk3D.Checked Then
            chk3D.Checked = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CCAINOCEEMBBIDBLMPJDLKNIGKJNDACBDEGE.CFLEEGGBMEAADINHKOAOHJGPIOBCPJKJGJOE
        End If

    End Sub

    Private Sub chk3D_CheckedChanged(sender As Squid.Control) Handles chk3D.CheckedChanged
        KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.EDFJMMPBAMJPDGFPOHDJACHIDEAFFBBNAOOP()
    End Sub

    Private Sub cmd3DPopup_PopupOpened() Handles cmd3DPopup.PopupOpened
        cmd3DPopup.ShowPopup()
    End Sub

    Private Sub labOptions_OnMouseClick(sender As Squid.Control) Handles labOptions.OnMouseClick
        ' The label acts as a toggle: the popup is shown only on the click that turns cmd3DPopup
        ' on, and the next click just unchecks it.
        cmd3DPopup.Checked = Not cmd3DPopup.Checked
        If cmd3DPopup.Checked Then
            cmd3DPopup.ShowPopup()
        End If
    End Sub

End Class

End Namespace
