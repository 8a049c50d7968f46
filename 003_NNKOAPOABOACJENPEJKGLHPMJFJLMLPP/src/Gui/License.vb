' A dialog with one label that reports license state and acts on it when clicked. UpdateStatus
' repositions the label and picks its text from LockManager: with a license, it branches on
' CheckServerLockLicense, and without one, on RecentlyRefusedToSendFingerprint. A click without a
' license branches on that same refusal check.
Namespace Gui
Public Class License
    Inherits DialogWindow

    Private WithEvents labLicense As Squid.Label

    Public Sub New(Title As String)
        MyBase.New(Title)
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()

        'labLicense
        labLicense = New Squid.Label
        Controls.Add(labLicense)
        Size = Geometry.MakePoint(312, 470)
        ' The label width is read from Size.x, so the dialog size must be set first; the label
        ' then spans the dialog's full 312 width.
        labLicense.Size = Geometry.MakePoint(Size.x, 20)
        labLicense.Style = Sys.Styles.StyleLocky
    End Sub

    Public Overrides Sub SetupLanguage()
    End Sub

    Public Overrides Sub Show()
        MyBase.Show()

    End Sub

    Public Overrides Sub UpdateStatus()
        ' The position is reapplied on every status update, not only once in the constructor.
        labLicense.Position = Geometry.MakePoint(98, 88)

        If LockManager.OwnLicense Then
            If LockManager.CheckServerLockLicense() Then
                labLicense.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163610) & Nyx.GetNyxPixies()
            Else
                labLicense.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163664) & Nyx.GetNyxPixies()
            End If
        Else
            If LockManager.RecentlyRefusedToSendFingerprint() Then
                labLicense.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163704) & Nyx.GetNyxPixies()
            Else
                ' Unlike the other branches, the held-licenses text comes first here and the fixed
                ' string follows it.
                labLicense.Text = Universe.GetLocalizedSystemExtern(LockManager.GetHoldLicensesText(), 0) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(163738)
            End If
        End If
    End Sub

    Private Sub labLicense_OnMouseClick(sender As Squid.Control) Handles labLicense.OnMouseClick
        ' Clicks do nothing while a license is owned.
        If Not LockManager.OwnLicense Then
            If LockManager.RecentlyRefusedToSendFingerprint() Then
                LockManager.refuseToSendFingerprint()
            Else
                LockManager.ExecuteNeedFingerprints()
            End If
        End If
    End Sub
End Class
End Namespace
