' The value controls' up/down arrows and their display formats, written from their callers
' (IJDEKDDG…, AMPKMLPG…, MAHFHIPM…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' Two arrows shown beside a value control: a click steps the value (FNGIPJNB…), the wheel over
    ' them zooms it (MPIFKKLH…); both pass True for up.
    Public Class HEBHHKABALHCKOAEOIKANPDADNGLLNNHIHGL
        Inherits Squid.Frame

        Public Event MPIFKKLHKDGEBKHAJKAOJPKHDOCAPJANHBBL(ByVal Up As Boolean)
        Public Event FNGIPJNBFGPOMDKACHHAMAHPIODALFJIKBBC(ByVal Up As Boolean)
        Private ReadOnly arrowUp As New GuiButton
        Private ReadOnly arrowDown As New GuiButton

        Public Sub New()
            Size = New Squid.Point(16, 20)
            arrowUp.Size = New Squid.Point(16, 10)
            arrowDown.Size = New Squid.Point(16, 10)
            arrowDown.Position = New Squid.Point(0, 10)
            Controls.Add(arrowUp)
            Controls.Add(arrowDown)
            AddHandler arrowUp.OnMouseClick, Sub(c) RaiseEvent FNGIPJNBFGPOMDKACHHAMAHPIODALFJIKBBC(True)
            AddHandler arrowDown.OnMouseClick, Sub(c) RaiseEvent FNGIPJNBFGPOMDKACHHAMAHPIODALFJIKBBC(False)
        End Sub

        Public Function BLLKNFLOEAHJBEPNNJBKBGJLFAJKCAIEJPEN() As Squid.Control
            Return arrowUp
        End Function

        Public Function NFIGOHPABLLAMJCEHABOMBCBKPPPMFDHIPJN() As Squid.Control
            Return arrowDown
        End Function

        ' Shows the arrows on the desktop at the right edge of the control they serve.
        Public Sub JIJJEDGDJDFIPIHKDOOIGEKIOIEEPMKOCMMN(ByVal container As Squid.Control)
            Position = New Squid.Point(container.Location.x + container.Size.x, container.Location.y)
            If container.Desktop IsNot Nothing Then container.Desktop.Controls.Add(Me)
        End Sub

        Protected Overrides Sub OnUpdate()
            Dim d = Desktop
            If Squid.GUI.MouseScroll <> 0 AndAlso d IsNot Nothing AndAlso d.HotControl IsNot Nothing AndAlso (d.HotControl Is Me OrElse d.HotControl.IsChildOf(Me)) Then
                RaiseEvent MPIFKKLHKDGEBKHAJKAOJPKHDOCAPJANHBBL(Squid.GUI.MouseScroll < 0)
            End If
        End Sub
    End Class

    ' How a value control shows and reads its number.
    Public Enum PMEIIHCMLNMMOGLLALDOAPAEHBFAHPECDHIO
        Number
        [Decimal]
        Text
        Custom
        Angle
        Longitude
        Radius
        Diameter
        Distance
        Ratio
        Time
        Duration
        Mass
        Density
        Luminosity
        Percent
        Temperature
        Velocity
    End Enum
End Namespace
