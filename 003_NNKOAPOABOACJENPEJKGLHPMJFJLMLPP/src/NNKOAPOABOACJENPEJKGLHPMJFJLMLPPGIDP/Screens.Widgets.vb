' The parts of the program's labelled check box (IGMOBL…: its label and check button) and number box
' (AMPKML…: its text box, filling the box so a click lands in it, whose keys it handles), which nothing else makes: made when the control is, as the panels expect.
' A choice from the number box's pop-up list goes to its own handler, which puts the choice in the box. The box's
' drag (pointer held and moved up or down) and press, its step on its arrows' click (jog) and wheel
' (nudge), and its own change (which moves its value) are attached; the box drags and its events are on from its set-up on.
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
            AddHandler _TextBOX.OnMouseDown, AddressOf PFDLCJNCJLBMPMAJKIOJFNKBGBCHNCONPEDP
            AddHandler _TextBOX.OnMousePress, AddressOf KCIGLCBEKOOBLIKKGCOBGKHEEPKJEBDKJFDC
            AddHandler ScaleNumericUpDownValueChanged, AddressOf JogValue
            AddHandler ZoomValueChanged, AddressOf NudgeValue
            AddHandler IMCANCNJNKHDDAMGGKIGMAKACPLEBJIMJGPE, AddressOf Jog_Changed
            _Loading = True
            OFAMFCKCBKINIKADHDBBMBPPFBBODNMAHKCC()
            Controls.Add(_TextBOX)
        End Sub
    End Class
End Namespace
