' The parts of the program's labelled check box (IGMOBL…: its label and check button) and number box
' (AMPKML…: its text box, filling the box so a click lands in it, whose keys it handles), which nothing else makes: made when the control is, as the panels expect.
' A choice from the number box's pop-up list goes to its own handler, which puts the choice in the box.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        Protected Overrides Sub Initialize()
            MyBase.Initialize()
            _Label = New Squid.Label With {.Position = New Squid.Point(20, 0)}
            _CheckBox = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK With {.Size = New Squid.Point(20, 20)}
            Controls.Add(_Label)
            Controls.Add(_CheckBox)
        End Sub
    End Class

    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Protected Overrides Sub Initialize()
            MyBase.Initialize()
            _TextBOX = New Squid.TextBox With {.Dock = Squid.DockStyle.Fill}
            AddHandler _TextBOX.OnKeyEvent, AddressOf KOMKCLHPKDNCPOLKAJJDLLDAIKCFGOHOKFLL
            AddHandler PopupValueChanged, AddressOf TextBox_TextChanged
            Controls.Add(_TextBOX)
        End Sub
    End Class
End Namespace
