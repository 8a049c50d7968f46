' Builds window widgets on Squid controls: a container frame that re-raises its children's mouse
' activity as its own events, a label with automatic sizing and a window style, and a caption
' whose opacity follows a fader. Children added through AddControl get enter and leave handlers
' that test the mouse position against every child. Each Animate call copies the fader's opacity
' onto the caption frame.
Imports Squid
Namespace WindowComponents
Public Class WindowGroup
    Inherits Frame

    Event OnClose(ByVal sender As Control)
    Event OnClick(ByVal sender As Control)
    Event OnMouseMiss(ByVal sender As Control)
    Event OnMouseHit(ByVal sender As Control)

    Public Sub New()
        Me.NoEvents = True
    End Sub

    Public Sub AddControl(ByVal a As Frame)
        Me.Controls.Add(a)
        ' Children are switched to receive events, though the group itself was created with
        ' NoEvents set.
        a.NoEvents = False


        AddHandler a.OnMouseEnter, AddressOf Child_MouseEnter
        AddHandler a.OnMouseLeave, AddressOf Child_MouseLeave
        AddHandler a.OnMouseClick, AddressOf Element_MouseClick
        AddHandler a.OnMousePress, AddressOf Element_MousePress
    End Sub

    Public Sub ActivateEvents(ByVal involve As String, Optional ByVal notin As String = "")

        For Each a As Frame In Controls

            ' Each child is passed separately with the same involve and notin filters.
            _loaded._events.ActivateEvents(a, involve, notin)

        Next
    End Sub

    Private Sub Element_MouseClick(ByVal a As Control) Handles MyBase.OnMouseClick
        RaiseEvent OnClick(Me)
    End Sub

    Private Sub Child_MouseEnter(ByVal a As Control)

        For Each c As Frame In Controls  'Checking for the MENUBAR WINDOWS and UILEGEND

            ' Any child under the mouse counts, not only the one that raised the enter, and Exit
            ' For keeps it to one OnMouseHit.
            If c.Hit(CInt(_game.Input.Mouse.x), CInt(_game.Input.Mouse.y)) Then
                RaiseEvent OnMouseHit(Me)
                Exit For
            End If

        Next


    End Sub

    Private Sub Child_MouseLeave(ByVal a As Control)
        Dim miss As Boolean = True

        ' When this setting is false, no miss is ever raised.
        If Not Settings.Current.GetBool(2408) Then Exit Sub

        For Each c As Frame In Controls  'Checking for the MENUBAR WINDOWS and UILEGEND 

            ' The child being left is excluded, so moving straight onto a sibling raises no miss.
            If c.Hit(CInt(_game.Input.Mouse.x), CInt(_game.Input.Mouse.y)) AndAlso c IsNot a Then
                miss = False

                Exit For
            End If

        Next

        If miss Then RaiseEvent OnMouseMiss(Me)
    End Sub

    Private Sub Element_MousePress(ByVal a As Control) Handles MyBase.OnMousePress
        ' Unlike the other events, this passes the pressed control rather than the group.
        RaiseEvent OnClose(a)
    End Sub

End Class

Public Class WindowLabel
    Inherits Label

    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        Me.AutoSize = Squid.AutoSize.HorizontalVertical
        Me.Style = _loaded._styles.WindowLabel

    End Sub


End Class

Public Class FadingCaption
    Inherits Frame
    Private fader As New CaptionFader
    Public TextLabel As New WindowLabel

    Public Sub Restart()
        fader.Restart()
    End Sub

    Public Sub Animate()
        fader.Show()
        Me.Opacity = fader.GetOpacity()
        ' A label 90 wide gives a frame of 100 by 20.
        Me.Size = _base.GetPoint2D(TextLabel.Size.x + 10, 20)
    End Sub

    Property Text() As String
        Get
            Return TextLabel.Text
        End Get
        Set(ByVal Value As String)
            ' An empty value restarts the fader and leaves the old label text in place.
            If Value = "" Then
                fader.Restart()
            Else
                fader.FinishNow()
                TextLabel.Text = Value
            End If
        End Set
    End Property
End Class
End Namespace
