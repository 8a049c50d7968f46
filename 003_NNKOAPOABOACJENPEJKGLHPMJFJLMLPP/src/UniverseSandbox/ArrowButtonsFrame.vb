' Groups an up and a down arrow button in one frame and re-raises their press and click events as
' ArrowPressed and ArrowClicked, passing True for the up arrow and False for the down arrow.
' HoldArrow puts one arrow in the hot state with its events switched off and releases the other.
' ReleaseArrow returns an arrow to its default state and switches its events back on. AttachTo
' adds the frame to the target's desktop and then places it through AlignTo.
Imports Squid
Imports SlimDX
Namespace UniverseSandbox
Public Class ArrowButtonsFrame
    Inherits Frame

    Public Delegate Sub ArrowClickedHandler(ByVal Up As Boolean)
    Public Delegate Sub ArrowPressedHandler(ByVal Up As Boolean)

    Public Event ArrowClicked As ArrowClickedHandler
    Public Event ArrowPressed As ArrowPressedHandler

    Public WithEvents _ArrowUp As ArrowButton
    Public WithEvents _ArrowDown As ArrowButton

    Public Sub HoldArrow(ByVal up As Boolean)
        If up Then
            _ArrowUp.NoEvents = True
            _ArrowUp.State = ControlState.Hot
            ' Releasing the opposite arrow means at most one arrow is held through these calls.
            ReleaseArrow(False)
        Else
            _ArrowDown.NoEvents = True
            _ArrowDown.State = ControlState.Hot
            ReleaseArrow(True)
        End If
    End Sub

    Public Sub ReleaseArrow(ByVal up As Boolean)
        If up Then
            _ArrowUp.NoEvents = False
            _ArrowUp.State = ControlState.Default
        Else
            _ArrowDown.NoEvents = False
            _ArrowDown.State = ControlState.Default
        End If
    End Sub

    Public ReadOnly Property IsMouseOverArrows() As Boolean
        Get
            If Desktop.HotControl Is _ArrowDown Or Desktop.HotControl Is _ArrowUp Then Return True
            Return False
        End Get
    End Property

    Public Sub AlignTo(ByVal target As Control)
        ' Puts the frame 40 pixels left of the target's right edge and 25 above its top; for
        ' example, a target at (100, 200) with size (300, 20) gives (360, 175).
        Position = PointHelper.MakePoint(target.Location.x + target.Size.x - 40, target.Location.y - 25)
    End Sub

    Public Sub AttachTo(ByVal target As Control)
        target.Desktop.Controls.Add(Me)
        AlignTo(target)
    End Sub

    Private Sub ArrowDown_MousePress(ByVal sender As Control) Handles _ArrowDown.OnMousePress
        RaiseEvent ArrowPressed(False)
    End Sub

    Private Sub ArrowDown_MouseClick(ByVal sender As Control) Handles _ArrowDown.OnMouseClick
        RaiseEvent ArrowClicked(False)
    End Sub

    Private Sub ArrowUp_MousePress(ByVal sender As Control) Handles _ArrowUp.OnMousePress
        RaiseEvent ArrowPressed(True)
    End Sub

    Private Sub ArrowUp_MouseClick(ByVal sender As Control) Handles _ArrowUp.OnMouseClick
        RaiseEvent ArrowClicked(True)
    End Sub

End Class
End Namespace
