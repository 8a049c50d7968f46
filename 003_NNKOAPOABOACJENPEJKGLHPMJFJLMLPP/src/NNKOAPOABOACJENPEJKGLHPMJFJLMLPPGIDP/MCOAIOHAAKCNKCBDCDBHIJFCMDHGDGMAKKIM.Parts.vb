' The parts of the program's drop-down (MCOAIO…: its button, which shows the chosen text and opens the
' list, and its arrow icon), which nothing else makes: made when the control is, as the panels expect.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM
        Protected Overrides Sub Initialize()
            MyBase.Initialize()
            _Button = New Squid.Button With {.Dock = Squid.DockStyle.Fill}
            _DoubleArrow = New GuiImage With {.Dock = Squid.DockStyle.Right}
            Controls.Add(_Button)
            Controls.Add(_DoubleArrow)
        End Sub
    End Class
End Namespace
