' GUI helpers under the name the program's callers use: points, key state and texture regions of
' the skin atlas (keeping a box on screen is in DBCAGHEI….Screen.vb, on GuiHelpers).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Module DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB

        ' A region of a skin texture: its name, UV rectangle (256-pixel atlas) and pixel size.
        Public Structure MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE
            Public CDAPADEHFGCJLPPMDJECHKLKDEKJLLKPDCHD As String
            Public Property LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ As Squid.UVCoords
            Public BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL As Squid.Point

            Public Sub New(ByVal texture As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
                CDAPADEHFGCJLPPMDJECHKLKDEKJLLKPDCHD = texture
                LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ = New Squid.UVCoords With {.U1 = x / 256, .U2 = (x + width) / 256, .V1 = y / 256, .V2 = (y + height) / 256}
                BLBLFFANCPGALJCGOCKGAJLIGLADNKFBNEPL = New Squid.Point(width, height)
            End Sub
        End Structure

        Public Function AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(ByVal x As Integer, ByVal y As Integer) As Squid.Point
            Return New Squid.Point(x, y)
        End Function

        Public Function FOGOPABNENMKGDDHAADMMILOIIMIPMOMENOC(ByVal key As Squid.Keys) As Boolean
            ' The first buffered entry for the key decides; a key not in the buffer is up.
            For Each k In Squid.GUI.KeyBuffer
                If k.Key = key Then Return k.Pressed
            Next
            Return False
        End Function
    End Module
End Namespace
