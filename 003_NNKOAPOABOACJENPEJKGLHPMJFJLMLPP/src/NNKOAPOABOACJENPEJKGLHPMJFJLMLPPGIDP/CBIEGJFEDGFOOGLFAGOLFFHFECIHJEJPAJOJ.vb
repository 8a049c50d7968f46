Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class CBIEGJFEDGFOOGLFAGOLFFHFECIHJEJPAJOJ
    Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI

    ''' <summary>
    ''' Panel that Initialize fills with a header and one text row, and that UpdateValues retitles
    ''' and adds a temperature row to on each refresh with a valid body.
    ''' </summary>
    Public InfoPanel As AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on cmdAtmos_OnNewColor can receive its OnNewColor
    ''' event; Initialize adds a notice to it.
    ''' </summary>
    Public WithEvents cmdAtmos As PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM
    Private firstBody As Body
    Private secondBody As Body

    ''' <summary>
    ''' Index into Simulation.Bodies for the body shown; it is written only through CurrentPlanet.
    ''' </summary>
    Private bodyIndex As Integer

    ''' <summary>
    ''' Holds the result of the last availability check on bodyIndex; UpdateValues reads
    ''' Simulation.Bodies only when it is True.
    ''' </summary>
    Private isValidBody As Boolean
    Private needsRefresh As Boolean

    ''' <summary>
    ''' InfoPanel and cmdAtmos are used here without a null check, so both must be assigned before
    ''' this runs.
    ''' </summary>
    Public Sub Initialize()
        Me.InfoPanel.AddHeader(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193032))

        Me.InfoPanel.AddText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193044), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193070))

        Me.cmdAtmos.AddNotice(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193156), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193240), "", "")

    End Sub

    ''' <summary>
    ''' Setting the index checks its availability at once, so isValidBody reflects the new index
    ''' before the next UpdateValues.
    ''' </summary>
    Public Property CurrentPlanet() As Integer
        Get
            Return Me.bodyIndex
        End Get
        Set(ByVal value As Integer)
            Me.bodyIndex = value
            Me.UpdateColorScheme()
        End Set
    End Property

    ''' <summary>
    ''' Only sets isValidBody from MainCamera.IsBodyAvailable for the current index; nothing else is
    ''' changed.
    ''' </summary>
    Private Sub UpdateColorScheme()
        If Simulation.MainCamera.IsBodyAvailable(Me.bodyIndex) Then
            Me.isValidBody = True
        Else
            Me.isValidBody = False
        End If
    End Sub

    Public Overrides Sub UpdateValues()
        ' When IsDisabled(3464) is true, nothing is refreshed, not even isValidBody.
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3464) Then

            ' Availability is checked again before Bodies is indexed, so an index that became
            ' unavailable after the setter ran is not read.
            Me.UpdateColorScheme()

            ' With no valid body, the previous title and texts stay as they are.
            If Me.isValidBody Then

                Dim Temp As Double

                Temp = Simulation.Bodies(Me.bodyIndex).SurfaceTemperature
                ' Temp is treated as kelvin here: 300 K gives (26.85 * 1.8) + 32 = 80.33 °F.
                Dim F = (Temp - 273.15) * 1.8 + 32

                ' The title shows Temp through FormatTemperature, while the text row below shows
                ' the same value together with F and the Celsius formatting.
                Me.InfoPanel.SetTitle(Simulation.FormatTemperature(Temp))

                Me.InfoPanel.AddText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193358), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193384) & Simulation.FormatTemperature(Temp) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193474) & Simulation.FormatFahrenheit(F) & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(193484) & Simulation.FormatCelsius(Temp))

                ' Cleared only after a body's values have been written; no line here sets it to
                ' True.
                Me.needsRefresh = False


            End If

        End If
    End Sub

    ''' <summary>
    ''' Each OnNewColor event from cmdAtmos makes it apply the color straight away.
    ''' </summary>
    Private Sub cmdAtmos_OnNewColor() Handles cmdAtmos.OnNewColor
        Me.cmdAtmos.ApplyColor()
    End Sub

End Class
End Namespace
