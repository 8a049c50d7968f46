Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' Small helpers named by their callers: swap two values, read a setting/command value as on/off or number.
    Public Module MBAOEJBOCIIPBOBCHOJNLBBIDIBECHGFBAIF
        Public Sub OEOBFAACGMOCALICGLLHJEOGHNMBIIMFMNJI(Of T)(ByRef a As T, ByRef b As T)
            Dim c As T = a
            a = b
            b = c
        End Sub

        ' "1"/"-1"/"2" (any non-zero number), "true", "on", "yes" are on; anything else is off.
        Public Function BOIOFOOKPKKCEILNNDGBOHKPODOPKHMCMHOI(ByVal text As String) As Boolean
            If text Is Nothing Then Return False
            Dim s As String = text.Trim().ToLowerInvariant()
            Dim d As Double
            If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d <> 0
            Return s = "true" OrElse s = "on" OrElse s = "yes"
        End Function

        ' A setting value read as a number (the program's number reader; no number gives 0).
        Public Function LMLOMDJDMKOJPCHDBKJDPFCMEJMJOCCJOIDM(ByVal text As String) As Double
            Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(text, 0)
        End Function
    End Module
End Namespace
