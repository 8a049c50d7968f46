' Handles the dimension menu's buttons. Populate labels them, and their clicks and confirmations
' are sent to the simulation, the scene's rings, ObjectActions, the usage tracker and
' notifications. Ring deletion and black-hole creation act on the index last assigned through
' MenuIndex, so that property must be set before those buttons are used. Explosion and delete use
' confirm buttons. They act only on Confirmed, and the button is reset on Cancelled.
Namespace UniverseSandbox
Public Class DimensionsControlHandler
    Inherits ControlHandler

#Region "Instance - References"
    Public WithEvents Delete As ConfirmButton
    Public WithEvents AddExplosion As ConfirmButton
    Public WithEvents DelRing As MenuButton
    Public WithEvents LightPulse As MenuButton
    Public WithEvents BlackHole As MenuButton
#End Region

#Region "Instance - Vars"
    ''' <summary>
    ''' Index of the dimension this menu acts on. It is stored even when no dimension exists at it.
    ''' </summary>
    Private mMenuIndex As Integer
    Private Dim1Phys As DimensionObject
    Private LastExplosionSize As Boolean
#End Region

#Region "Instance - Populate"
    Public Sub Populate()
        ' Confirm buttons take four text arguments, and the second and fourth are left empty. The
        ' plain menu buttons take a single Text value.
        AddExplosion.SetText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180366), "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180394), "")
        Delete.SetText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180446), "", FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180472), "")
        BlackHole.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180522)
        DelRing.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180548)
        LightPulse.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180578)
    End Sub
#End Region

#Region "Instance - MenuIndex"
    Public Property MenuIndex As Integer
        Get
            Return mMenuIndex
        End Get
        Set(ByVal value As Integer)
            mMenuIndex = value
            ' The dimension object is refreshed only when the dimension exists. Otherwise Dim1Phys
            ' keeps the object from an earlier valid index, while mMenuIndex already holds the new
            ' value.
            If Main.Simulation.DimensionExists(mMenuIndex) Then
                Dim1Phys = Main.DimensionObjects(value)
            End If
        End Set
    End Property
#End Region

#Region "Instance - UpdateValues"
    Public Overrides Sub UpdateValues()

    End Sub
#End Region

#Region "Events - AddExplosion"
    Private Sub AddExplosion_Confirmed() Handles AddExplosion.Confirmed
        Main.Tracker.Record(Tracking.UserAction.ExplosionAdded, Tracking.ActionContext.None)
        ' The target index comes from the object menu, not from this handler's mMenuIndex. Power
        ' and size come from the current settings, and the last argument is passed as 1.
        Main.Simulation.Explode(Main.Menus.ObjectMenu.MenuIndex, Main.Settings.ExplosionPower, Main.Settings.ExplosionSize, 1)
        ' The message joins two looked-up text pieces with the power and size values used in the
        ' call above.
        Main.Notifications.Show(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180606) & Main.Settings.ExplosionPower & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180666) & Main.Settings.ExplosionSize)
    End Sub

    Private Sub AddExplosion_Cancelled() Handles AddExplosion.Cancelled
        AddExplosion.Reset()
        Main.Tracker.Record(Tracking.UserAction.ExplosionCancelled, Tracking.ActionContext.None)
    End Sub
#End Region

#Region "Events - DelRing"
    Private Sub DelRing_MouseClick(ByVal sender As Squid.Control) Handles DelRing.OnMouseClick
        ' The value from the latest MenuIndex assignment decides which ring is removed.
        Main.Scene.Rings.DeleteRing(mMenuIndex)
    End Sub
#End Region

#Region "Events - LightPulse"
    Private Sub LightPulse_MouseClick(ByVal sender As Squid.Control) Handles LightPulse.OnMouseClick
        Main.Tracker.Record(Tracking.UserAction.LightPulseAdded, Tracking.ActionContext.None)
        Main.Simulation.AddLightPulse()
    End Sub
#End Region

#Region "Events - Delete"
    Private Sub Delete_Confirmed() Handles Delete.Confirmed
        ' Deletion acts on the current selection, independent of mMenuIndex.
        ObjectActions.DeleteSelected()
    End Sub

    Private Sub Delete_Cancelled() Handles Delete.Cancelled
        Delete.Reset()
    End Sub
#End Region

#Region "Events - BlackHole"
    Private Sub BlackHole_MouseClick(ByVal sender As Squid.Control) Handles BlackHole.OnMouseClick
        Main.Simulation.MakeBlackHole(mMenuIndex)
    End Sub
#End Region

End Class
End Namespace
