' Integer view over a ValueBox's text, mapping empty text to 0.
Namespace GameSetup
Public Class IntegerBox : Inherits ValueBox

    Public Sub New()
        StartupCheck.Instance.Run()
    End Sub

    Public Property Value() As Integer
        Get
            If GetText() = "" Then
                Return 0
            End If

            ' Non-numeric text makes CInt throw rather than return 0.
            Return CInt(GetText())
        End Get
        Set(ByVal a As Integer)
            SetText(a.ToString)
        End Set
    End Property

End Class
End Namespace
