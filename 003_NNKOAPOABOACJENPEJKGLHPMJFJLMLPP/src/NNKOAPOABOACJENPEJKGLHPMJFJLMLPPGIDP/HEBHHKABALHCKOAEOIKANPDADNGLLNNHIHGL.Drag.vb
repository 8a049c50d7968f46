' The value control's arrows while its number is dragged (AMPKMLPG…): they follow the box, show
' the direction of the last drag step pressed, are released again, and tell whether the pointer
' is over them (the box then stays in edit mode).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class HEBHHKABALHCKOAEOIKANPDADNGLLNNHIHGL
        Public Sub CFLFCIPBOKCJEABPJPAKODIABEKJIOJKPJKK(ByVal box As Squid.Control)
            Position = New Squid.Point(box.Location.x + box.Size.x, box.Location.y)
        End Sub

        Public Sub PJJOKNMJIMDBCOGCDBJGHIDLGMPFLLGACHPN(ByVal up As Boolean)
            arrowUp.State = If(up, Squid.ControlState.Pressed, Squid.ControlState.Default)
            arrowDown.State = If(up, Squid.ControlState.Default, Squid.ControlState.Pressed)
        End Sub

        Public Sub LDHCOGCHLJENPEIOJEDALHBKEMFENCENCKEF(ByVal pressed As Boolean)
            arrowUp.State = If(pressed, Squid.ControlState.Pressed, Squid.ControlState.Default)
            arrowDown.State = arrowUp.State
        End Sub

        Public Function CAIIILOFBBKDNBFLMMNCFEDOKDEFJEFELLCM() As Boolean
            Dim d = Desktop
            Return d IsNot Nothing AndAlso d.HotControl IsNot Nothing AndAlso (d.HotControl Is Me OrElse d.HotControl.IsChildOf(Me))
        End Function
    End Class
End Namespace
