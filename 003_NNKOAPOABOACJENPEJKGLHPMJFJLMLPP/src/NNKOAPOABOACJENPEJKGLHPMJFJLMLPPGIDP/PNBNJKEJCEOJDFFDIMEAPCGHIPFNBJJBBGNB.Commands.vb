' The camera's calls from the command handler (DHNHNOCL….3): before entering focus mode, and after each focus or
' mode command.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
    Dim lastCommandFlag As Boolean

    ' Called before entering focus mode; the code shows nothing more.
    Public Sub JPCNEDBMLFOHBEPMPGHDCICIFKBBAOPKMIPN()
    End Sub

    ' Called before entering focus mode by the second focus command; the code shows nothing more.
    Public Sub LINBOHDFBLNBAJJJFCOLMLBNKAKLCJPLNPPL()
    End Sub

    ' Keeps the value it is given; the code shows nothing more.
    Public Sub HHLAHGJBDBBJJBGLPGCHABNMNINJNAGBHPJJ(ByVal value As Boolean)
        lastCommandFlag = value
    End Sub
End Class
End Namespace
