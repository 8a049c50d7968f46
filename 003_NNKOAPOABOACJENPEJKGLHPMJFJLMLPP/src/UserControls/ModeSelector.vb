' Holds keyed ModeSelectorButton cards in one horizontal row and tracks which one is active.
' Clicking a card raises Clicked with its key, then activates that card and deactivates the rest.
' Adding a card or resizing the frame repositions every card.
Namespace UserControls
Public Class ModeSelector
    Inherits Squid.Frame

    ''' <summary>
    ''' Keyed by card name; values are ModeSelectorButton instances, cast back when read.
    ''' </summary>
    Dim Cards As Dictionary(Of String, Squid.Control)

    Public Shadows Event Clicked(ByVal Key As String)

    Public Sub New()
        MyBase.New()

        Cards = New Dictionary(Of String, Squid.Control)
    End Sub

    Public Overloads Function Item(ByVal Key As String) As Squid.Control
        If Cards.ContainsKey(Key) Then
            Dim Card As ModeSelectorButton = Cards(Key)
            Return Card.GetControl()
        End If
        Return Nothing
    End Function

    Public Overloads Sub Add(ByVal Layout As Vector2, ByVal Key As String)
        Dim NewMode = New ModeSelectorButton
        NewMode.Initialize(Layout)
        CType(NewMode, Squid.Control).Name = Key
        ' Dictionary.Add throws on a duplicate key, before the card joins Controls.
        Cards.Add(Key, NewMode)
        Me.Controls.Add(NewMode)
        AddHandler NewMode.Clicked, AddressOf ModeSelectorClicked

        UpdateCards()
    End Sub

    Private Sub ModeSelectorClicked(ByVal sender As Object)
        Dim CardNew As ModeSelectorButton = sender
        ' The event fires before SetActive, so handlers reading SelectedKey still see the previous
        ' selection.
        RaiseEvent Clicked(CType(CardNew, Squid.Control).Name)

        SetActive(CType(CardNew, Squid.Control).Name)
    End Sub

    Public ReadOnly Property SelectedKey() As String
        Get
            For Each Card As ModeSelectorButton In Cards.Values
                ' Returns the first active card in dictionary order, or "" when none is active.
                If Card.Active Then Return CType(Card, Squid.Control).Name
            Next
            Return ""
        End Get
    End Property

    Public Overloads Sub SetInvisible(ByVal Key As String)
        For Each Card As ModeSelectorButton In Cards.Values
            If CType(Card, Squid.Control).Name = Key Then
                CType(Card, Squid.Control).Visible = False
            End If
        Next
    End Sub

    Public Overloads Sub SetActive(ByVal Key As String)
        For Each Card As ModeSelectorButton In Cards.Values
            If CType(Card, Squid.Control).Name = Key Then
                ' An unknown key leaves every card deactivated.
                Card.Activate()
            Else
                Card.Deactivate()
            End If
        Next
    End Sub

    Public Sub UpdateCards()
        Dim HorizIndex As Integer = 0
        Dim VertIndex As Integer = 0
        Dim Card As ModeSelectorButton
        For Each Card In Cards.Values

            ' VertIndex never changes, so cards sit 46 apart in one row; the third card lands at
            ' (92, 0).
            CType(Card, Squid.Control).Position = NewPoint(46 * HorizIndex, 35 * VertIndex)

            HorizIndex += 1

        Next
    End Sub

    Private Sub ParentSizeChanged(ByVal sender As Squid.Control) Handles MyBase.OnSizeChanged
        UpdateCards()
    End Sub
End Class
End Namespace
