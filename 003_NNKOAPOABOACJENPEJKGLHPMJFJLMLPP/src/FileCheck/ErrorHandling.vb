Namespace ErrorHandling
' Reports an error caught at a numbered site (DotNetCheck) to the program's log, with its message
' and stack trace.
Public Class ErrorReporter
    Public Shared Sub ReportError(ByVal site As Integer, ByVal ex As Exception)
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(CStr(site), ex)
    End Sub
End Class
End Namespace
