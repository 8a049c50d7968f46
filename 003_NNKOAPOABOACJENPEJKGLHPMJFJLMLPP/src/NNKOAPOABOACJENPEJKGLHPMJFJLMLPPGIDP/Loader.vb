Imports System.Threading

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

'Loading form

Friend Class LoadingIndicator

    Dim animationThread As New Thread(AddressOf ShowIndicator)
    Dim savedLocation As System.Drawing.Point
    Dim savedSize As System.Drawing.Size
    Dim isDone As Boolean
    Dim succeeded As Boolean
    Dim failed As Boolean
    Dim targetForm As Form

    Public Sub New(ByVal form As Form)
        targetForm = form
        targetForm.Opacity = 0.5
        targetForm.Refresh()
        animationThread.Start()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.AEJPKIMGGLMNOAFMKJFMKNFKNBLMMHIGOEAL()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.EPFGOCHIBBKNAKKHMHGHDLKLDDEKGDIAKOLB(BAINDEEKHIAMPKIKMNOPFGHOGAMEHMHDAIEI.NHMCCKKMMNHCBBOCJHEECBPGGEPEHCAFDFGG.Loading)
    End Sub

    Public Sub Cancel()
        isDone = True
    End Sub

    Private Sub WaitAndClose()
        Dim elapsed As Double = 0.0#
        ' elapsed grows by 0.05 per pass, so the loop ends after about 20 or 21 passes, giving the
        ' indicator loop time to show its image.
        Do While True
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(0.05F)
            elapsed = elapsed + 0.05#
            If elapsed > 1.0# Then Exit Do
            Application.DoEvents()
        Loop
        ' Setting isDone is what ends the loop in ShowIndicator.
        isDone = True
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.LFFJACGGHHMCJOIDKCFGBLGPECNFPAEDAAFB.FECNNOPEGJNMEINMFAKJEKMLDOCIAAHLBJIO()
    End Sub
    Public Sub Succeed(Optional ByVal hideForm As Boolean = True)
        ' The flag is set before the wait so the indicator can swap in the check image during it.
        succeeded = True
        WaitAndClose()
        If hideForm Then targetForm.Hide()
    End Sub

    Public Sub Fail()
        failed = True
        WaitAndClose()
        ' Only failure restores full opacity; Succeed and Cancel leave the form dimmed.
        targetForm.Opacity = 1.0#
        targetForm.Refresh()
    End Sub

    Public Sub ShowIndicator()
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(104) Then
            Exit Sub
        End If
        Dim indicator As New NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH
        indicator.TopLevel = True
        ' Centres on the main form, e.g. width 800 and popup width 200 puts X at the form's X plus
        ' 300.
        indicator.Location = New Point(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Location.X + CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Width / 2 - indicator.Width / 2), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Location.Y + CInt(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Height / 2 - indicator.Height / 2))
        indicator.Show()

        Do
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(0.05F)
            Application.DoEvents()
            If isDone Then
                Exit Do
            End If
            If succeeded Then
                indicator.PicBox.Image = My.Resources.GreenCheck
                indicator.Refresh()
            End If
            ' If both flags are set, this runs last each pass, so the red X wins.
            If failed Then
                indicator.PicBox.Image = My.Resources.RedX
                indicator.Refresh()
            End If
        Loop
        ' The pop-up goes with the loop's end (its thread's end alone leaves it open here).
        indicator.Close()
    End Sub

End Class

Public Class UpdateInfo

    Dim valueText As String
    Dim nameText As String
    Public IsSet As Boolean

    Public Sub New()

    End Sub
    Public Property Value As String
        Get
            Return valueText
        End Get
        Set(ByVal value As String)
            valueText = value
        End Set
    End Property
    ''' <summary>
    ''' Text and Value read and write the same field.
    ''' </summary>
    Public Property Text As String
        Get
            Return valueText
        End Get
        Set(ByVal value As String)
            valueText = value
        End Set
    End Property
    Public Property Name As String
        Get
            Return nameText
        End Get
        Set(ByVal value As String)
            nameText = value
        End Set
    End Property

    Public Sub SetEntry(ByVal entryName As String, ByVal entryValue As String)
        valueText = entryValue
        nameText = entryName
        ' IsSet changes only here, not through the property setters.
        IsSet = True
    End Sub
End Class

Public Class ConfigParser

    Public Sub New()

    End Sub

    Public Shared Function SplitEntries(ByVal text As String) As String()
        Return text.Split(";"c)
    End Function

    Public Shared Sub ParseEntry(ByVal line As String, ByRef key As String, ByRef value As String)
        ' When this check is true, key and value are left as the caller passed them.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(812) Then
            Exit Sub
        End If
        ' In VB a Nothing line also compares equal to "", so it lands in the else branch and
        ' yields empty key and value.
        If Not line = "" Then
            Dim parts As String() = line.Split("="c)
            Dim valuePart As String
            ' Only a line with exactly one '=' yields a value; "a=b=c" or "a" gives the lowercased
            ' first part as key and an empty value.
            If parts.GetUpperBound(0) = 1 Then
                valuePart = parts(1).ToString.Trim
                If valuePart.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(80516)) And valuePart.EndsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(80522)) Then
                    ' Trim removes every leading and trailing single quote, not just one pair.
                    valuePart = valuePart.Trim("'"c)
                    valuePart = valuePart.Trim
                End If
                If valuePart.StartsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(80528)) And valuePart.EndsWith(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(80534)) Then
                    valuePart = valuePart.Trim(""""c)
                    valuePart = valuePart.Trim
                End If
                key = parts(0).ToLower.Trim
                value = valuePart
            Else
                key = parts(0).ToLower.Trim
                value = ""
            End If
        Else
            key = ""
            value = ""
        End If
    End Sub

End Class

End Namespace
