' Builds and drives a Squid frame of overlay controls: checkboxes for lines and labels, a master
' checkbox, and a dropdown of overlay types. SetupTexts fills captions, dropdown items and
' tooltips from a numbered string lookup. SyncWithSettings copies the AppState.Overlay flags into
' the two checkboxes. Control events route changes through DisplayCommands and AppState.Renderer.
' UpdateMasterCheck keeps the master checkbox checked while either flag in AppState.Overlay is on.
Namespace UniverseSandbox
    Public Class OverlayFrame
        Inherits Squid.Frame

#Region "METHOD"
        Public Sub SetupTexts()
            ' When this check returns True the method exits at once, so no caption, dropdown item
            ' or tooltip is set.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3756) Then Return
            Dim linesCaption As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207846)
            Dim labelsCaption As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207860)
            Dim masterCaption As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207876)
            Dim firstItemText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207908)
            Dim firstItemValue As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207926)
            Dim secondItemText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207944)
            Dim secondItemValue As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207962)
            Dim thirdItemText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207980)
            Dim thirdItemValue As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(207996)
            Dim fourthItemText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208012)
            Dim fourthItemValue As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208028)
            Dim selectedItem As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208044)
            Dim masterTipTitle As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208062)
            Dim masterTipText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208104)
            Dim typeTipTitle As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208484)
            Dim typeTipText As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(208544)
            Me.chkLines.SetCaption(linesCaption)
            Me.chkLables.SetCaption(labelsCaption)
            Me.chkConst.SetCaption(masterCaption)
            ' Each entry pairs display text with a value, and that value is what
            ' cmbType_SelectionChanged later passes to the renderer.
            Me.cmbType.AddItem(firstItemText, firstItemValue)
            Me.cmbType.AddItem(secondItemText, secondItemValue)
            Me.cmbType.AddItem(thirdItemText, thirdItemValue)
            Me.cmbType.AddItem(fourthItemText, fourthItemValue)
            ' The default selection is applied only after all four items have been added.
            Me.cmbType.SelectItem(selectedItem)
            Me.chkConst.SetTooltip(masterTipTitle, masterTipText)
            Me.cmbType.SetTooltip(typeTipTitle, typeTipText)
        End Sub
        ''' <summary>
        ''' Compares before assigning, so the checkbox write and the master refresh happen only when
        ''' a flag and its checkbox disagree.
        ''' </summary>
        Public Sub SyncWithSettings()
            If AppState.Overlay.ShowLines <> chkLines.Checked Then
                chkLines.Checked = AppState.Overlay.ShowLines
                Me.UpdateMasterCheck()
            End If
            If AppState.Overlay.ShowLabels <> chkLables.Checked Then
                chkLables.Checked = AppState.Overlay.ShowLabels
                Me.UpdateMasterCheck()
            End If
        End Sub
        ''' <summary>
        ''' Any new overlay type also forces the master checkbox on before the selected item's Value
        ''' is handed to the renderer.
        ''' </summary>
        Private Sub cmbType_SelectionChanged() Handles cmbType.SelectionChanged
            chkConst.Checked = True
            AppState.Renderer.SetOverlayType(cmbType.SelectedItem.Value)
        End Sub
        ''' <summary>
        ''' The toggle command changes the label state first, so UpdateMasterCheck then reads the
        ''' new ShowLabels value.
        ''' </summary>
        Private Sub chkLables_CheckedChanged(sender As Squid.Control) Handles chkLables.CheckedChanged
            DisplayCommands.ToggleLabels()
            Me.UpdateMasterCheck()
        End Sub
        Private Sub chkLines_CheckedChanged(sender As Squid.Control) Handles chkLines.CheckedChanged
            DisplayCommands.ToggleLines()
            Me.UpdateMasterCheck()
        End Sub
        ''' <summary>
        ''' The master checkbox is derived, not stored: True if ShowLabels or ShowLines is True,
        ''' False only when both are False.
        ''' </summary>
        Private Sub UpdateMasterCheck()
            If AppState.Overlay.ShowLabels Or AppState.Overlay.ShowLines Then
                chkConst.Checked = True
            Else
                chkConst.Checked = False
            End If
        End Sub
        ''' <summary>
        ''' Both flags are first set to one fixed value and then toggled, so the outcome does not
        ''' depend on their earlier state. Checked resets them to False, unchecked resets them to
        ''' True.
        ''' </summary>
        Private Sub chkConst_CheckedChanged(sender As Squid.Control) Handles chkConst.CheckedChanged
            If chkConst.Checked Then
                AppState.Overlay.ShowLabels = False
                AppState.Overlay.ShowLines = False
                DisplayCommands.ToggleLabels()
                DisplayCommands.ToggleLines()
            Else
                AppState.Overlay.ShowLabels = True
                AppState.Overlay.ShowLines = True
                DisplayCommands.ToggleLabels()
                DisplayCommands.ToggleLines()
            End If
        End Sub
#End Region

#Region "DEFINE"
        ''' <summary>
        ''' WithEvents lets the Handles clauses above bind to these controls, and assigning a new
        ''' control to a field rebinds its handlers.
        ''' </summary>
        Public WithEvents chkConst As CheckBoxControl
        Public WithEvents cmbType As DropDownControl
        Public WithEvents chkLables As CheckBoxControl
        Public WithEvents chkLines As CheckBoxControl
#End Region

    End Class

End Namespace
