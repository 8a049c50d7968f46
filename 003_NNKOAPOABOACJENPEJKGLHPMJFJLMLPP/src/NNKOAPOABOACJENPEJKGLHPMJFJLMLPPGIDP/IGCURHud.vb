' Fills and sizes a frame from a hint string whose parts are separated by vbBack, matching what
' IGCURAdvanced.AddHint stores. SetText measures each part at a fixed font size, adds padding,
' sizes the labels and the frame, then brings the frame to the front.
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' Class used to display hints when you hover over something.
''' </summary>
Public Class IGCURHud
    Inherits Squid.Frame

    Dim mainLabel As Squid.Label
    Dim secondaryLabel As Squid.Label

    Dim mainFont As Integer = 15
    Dim secondaryFont As Integer = 13

    '' <summary>
    '' Set text of HUD.
    '' </summary>
    Sub SetText(ByVal text As String)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2864) = True Then
            Exit Sub
        End If

        ' Only the first two parts are used. Empty text gives a single empty main part.
        Dim myLines() As String = text.Split(vbBack)

        Dim mainText As String = myLines(0)
        Dim secondaryText As String = ""
        Dim hasSecond As Boolean = False
        ' An upper bound above 0 means the text had at least one separator.
        If myLines.GetUpperBound(0) > 0 Then
            secondaryText = myLines(1)
            hasSecond = True
        End If

        Dim mainSize As Point = Squid.GUI.Renderer.GetTextSize(mainText, mainFont)
        Dim secondarySize As Point = Squid.GUI.Renderer.GetTextSize(secondaryText, secondaryFont)

        'Padding
        mainSize = New Point(mainSize.x + 9, mainSize.y)
        secondarySize = New Point(secondarySize.x + 9, secondarySize.y)

        mainLabel.Size = New Point(mainSize.x + 6, mainSize.y)
        mainLabel.Text = mainText

        If hasSecond = True Then
            secondaryLabel.Size = secondarySize
            secondaryLabel.Text = secondaryText

            ' For example, a main part of 100x20 and a secondary part of 80x16 after padding give
            ' a frame of 112 by 6+20+6+16+6=54.
            Me.Size = New Point(Math.Max(mainSize.x, secondarySize.x) + 12, _
                                6 + mainSize.y + 6 + secondarySize.y + 6)
        Else
            ' A single line gets 12 added to both its width and its height.
            Me.Size = New Point(mainSize.x + 12, mainSize.y + 12)
        End If

        Me.BringToFront()
    End Sub
End Class
End Namespace
