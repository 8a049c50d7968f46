' The camera's calls from the command handler (CameraScript.Commands): before entering focus mode, and after each focus or
' mode command.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class PNBNJKEJCEOJDFFDIMEAPCGHIPFNBJJBBGNB
    Dim lastCommandFlag As Boolean

    ' Called before entering focus mode: the target area that focus mode places each frame and hides on leaving
    ' is made first (BNMPHP…, the camera's own maker; the callers give it no name).
    Public Sub JPCNEDBMLFOHBEPMPGHDCICIFKBBAOPKMIPN()
        BNMPHPHFGCBICACOEOAOFAFBHBOABGPAIMCL("")
    End Sub

    ' The same before entering focus mode by the second focus command.
    Public Sub LINBOHDFBLNBAJJJFCOLMLBNKAKLCJPLNPPL()
        BNMPHPHFGCBICACOEOAOFAFBHBOABGPAIMCL("")
    End Sub

    ' Keeps the value it is given; the code shows nothing more.
    Public Sub HHLAHGJBDBBJJBGLPGCHABNMNINJNAGBHPJJ(ByVal value As Boolean)
        lastCommandFlag = value
    End Sub
End Class
End Namespace
