Namespace UniverseSandbox
    ' Log and character-class helpers that ModCommon's parameter and value readers call.
    Public Class ErrorLog
        ' Shared, so a log line is written even before any log object exists.
        Public Shared Sub Write(ByVal message As String, ByVal ex As Exception)
            System.Diagnostics.Trace.WriteLine(If(ex Is Nothing, message, message & " " & ex.Message))
        End Sub

        Public Shared Sub WriteError(ByVal message As String, ByVal ex As Exception)
            Write(message, ex)
        End Sub
    End Class

    Public Module TextHelper
        ' A character that can stand in a number with its sign.
        Public Function IsValueChar(ByVal c As Char) As Boolean
            Return Char.IsDigit(c) OrElse c = "."c OrElse c = "-"c OrElse c = "+"c
        End Function

        ' A character of the digits of a number.
        Public Function IsNumberChar(ByVal c As Char) As Boolean
            Return Char.IsDigit(c) OrElse c = "."c
        End Function
    End Module
End Namespace
