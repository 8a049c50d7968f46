' The busy pop-up's helpers, written from its calls: the form takes the outline of its picture
' (the picture's opaque pixels, row by row), and Pulse waits a given number of seconds.

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH
        Private Sub Pulse(ByVal seconds As Single)
            Threading.Thread.Sleep(CInt(seconds * 1000))
        End Sub
    End Class

    Public Module IconOutline
        Public Sub CreateOutlineImage(ByVal form As Form, ByVal picture As PictureBox)
            Dim bmp As Bitmap = TryCast(picture.Image, Bitmap)
            If bmp Is Nothing Then Return
            Dim area As New Region(Rectangle.Empty)
            For y = 0 To bmp.Height - 1
                Dim x = 0
                While x < bmp.Width
                    If bmp.GetPixel(x, y).A > 0 Then
                        Dim start = x
                        While x < bmp.Width AndAlso bmp.GetPixel(x, y).A > 0
                            x += 1
                        End While
                        area.Union(New Rectangle(picture.Left + start, picture.Top + y, x - start, 1))
                    Else
                        x += 1
                    End If
                End While
            Next
            form.Region = area
        End Sub
    End Module
End Namespace
