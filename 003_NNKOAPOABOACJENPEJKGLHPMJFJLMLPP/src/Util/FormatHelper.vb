Imports MathLib

Namespace Util
Public Class FormatHelper

    Public Sub New()
        AppInit.Loader.EnsureInitialized()
    End Sub

    ''' <summary>
    ''' a and b are repeat counts and are not modified. A zero or negative b adds no second section.
    ''' Returns Nothing when Check(1396) holds.
    ''' </summary>
    Public Shared Function BuildFormatString(ByRef a As Integer, ByRef b As Integer) As String
        Dim t As String = Nothing

        If StringPool.Entries.Check(1396) Then
            Return t
        End If

        t = StringPool.Entries.GetString(102982)

        For i = 1 To a
            t += StringPool.Entries.GetString(102988)
        Next

        If b <> 0 Then
            t += StringPool.Entries.GetString(102994)
            For i = 1 To b
                t += StringPool.Entries.GetString(103000)
            Next
        End If

        Return t
    End Function
End Class

End Namespace
