' Provides a Squid frame whose visibility, opacity and overlay child frame follow a transition
' object, plus a subclass that adds a second transition and a saved pair of positions. The
' constructor adds the overlay and hides it. BaseUpdate applies the transition's values only while
' its first flag is set, but calls the transition's own method on every update, so that call
' happens only through BaseUpdate.
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class FGIAMILBNODNHONHIJFHNPJDCBPGCBDMPALL
    Inherits Frame

    Public Transition As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

#Region "VISIBILITY"
    Private WithEvents InputProtector As Frame

    ''' <summary>
    ''' Set by the first ShowInputProtection call, so the style swap happens once and later calls
    ''' only change the tint.
    ''' </summary>
    Private InputProtectorCreated As Boolean
#End Region

#Region "Code"

    Public Sub New()
        MyBase.New()
        Transition = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()
        InputProtector = New Frame()

        Me.NoEvents = False
        Me.AllowFocus = True

        Me.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG
        Controls.Add(InputProtector)

        Me.HideInputProtection()
    End Sub

#Region "InputProtector"

    Public Sub ShowInputProtection(Opacity As Integer)

        If Not InputProtectorCreated Then
            ' Replaces the base style name with what that member returns for it, so the tint
            ' written below goes to that style and not to the base style that
            ' GetInputProtectorColor reads.
            Me.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.KJDDAOKPANMFHBCEPMEFFNMJEMKJLJKGBNIP(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG)
            Me.InputProtectorCreated = True
        End If

        ' The opacity becomes the tint of whichever style Me.Style names; the InputProtector frame
        ' itself is not touched.
        Squid.GUI.GetStyle(Me.Style).Tint = Opacity

    End Sub

    Public Function GetInputProtectorColor() As Integer

        Return Squid.GUI.GetStyle(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG).Default.Tint
    End Function

    Public Sub HideInputProtection()

        InputProtector.Visible = False
    End Sub

    Public Sub ShowInputOnTopOfProtector()

        InputProtector.NoEvents = False
        ' Copies the parent's size at the moment of the call, so a later resize of the parent is
        ' not followed.
        InputProtector.Size = Me.Size
        InputProtector.BringToFront()
        InputProtector.Visible = True
    End Sub

#End Region
    Public Overridable Sub BaseUpdate()

        If Transition.ADCBLMPKDNHKPPAAPHKDEDNHOPHKNPAGAODE Then
            If Transition.MNCLLALBICOGCLKGLNDNNOMKBDPMILBJMHDE Then
                ShowInputOnTopOfProtector()
            End If
            If Transition.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK Then
                HideInputProtection()
            End If
            Me.Opacity = Transition.OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL

            If Me.Visible <> Transition.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC Then
                Me.Visible = Transition.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC
            End If
        End If

        Transition.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub

#End Region


End Class

Public MustInherit Class ParameterControl
    Inherits FGIAMILBNODNHONHIJFHNPJDCBPGCBDMPALL

    Public MoveTransition As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    Public ShownPosition As Squid.Point
    Public HiddenPosition As Squid.Point

    Protected Sub New()
        MyBase.New()
        MoveTransition = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI()

    End Sub


    ''' <summary>
    ''' Handles the base transition first, then calls the same method on MoveTransition.
    ''' </summary>
    Public Overrides Sub BaseUpdate()
        MyBase.BaseUpdate()

        MoveTransition.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub

    Sub SaveLocation()
        Me.ShownPosition = Me.Position
        ' Passes the same x and y minus 200, so a frame at (50, 300) passes (50, 100).
        Me.HiddenPosition = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Position.x, Position.y - 200)
    End Sub

End Class
End Namespace
