' Base for frames that pop up beside another control and act back on it. A caller opens it against
' a source control, which places the frame to the right of that control, adds it to the control's
' desktop, and gives it focus. The frame keeps that source so the second public method can call
' two methods on it when it has the expected type.
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public MustInherit Class OHNJBOKANKKJKCJGNNIOBBEBPGFHEAMNACJP
        Inherits Squid.Frame

        Private _sourceControl As Squid.Control

        Public Sub New()
            Name = "BaseEventAdd"
            Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.POILKLBPKIBFEFCLOGEHBJMDIFOCDAOPHIIF
            Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(150, 150)
        End Sub

        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Ctrl As Squid.Control)
            Me.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Ctrl.Location.x + Ctrl.Size.x, Ctrl.Location.y)
            ' Passes the raw position, the frame's location and size, and a 10 by 10 margin
            ' through the helper to get the final position.
            Me.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.NAKLIPINDCHCHHCEFKODJMCFFONMIPIOEOBE(Me.Position, Me.Location, Me.Size, DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(10, 10))
            Ctrl.Desktop.Controls.Add(Me)
            _sourceControl = Ctrl
            Me.BringToFront()
            Me.Visible = True
            Me.NoEvents = False
            Me.AllowFocus = True
            Me.Focus()
        End Sub

        Public Sub IHNAAPMDKBFMOOLNOBBNNCFDEFPECEKPBJKJ()
            ' TypeOf is False for Nothing, so this also returns quietly if the frame was never
            ' opened.
            If Not TypeOf _sourceControl Is PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM Then Return
            Dim m = TryCast(_sourceControl, PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM)
            m.KCLPHAOHHGMEHKFPLBDFHCLLJGGOAMGNEHLB()
            m.FEDCJBPCGFPMCCNOFFCHOEJAPLCBNEBLENIF()
        End Sub

        ''' <summary>
        ''' A hook that does nothing by default for subclasses to override.
        ''' </summary>
        Public Overridable Sub FinalSetup()

        End Sub
    End Class
End Namespace
