' The tab strip under the names its callers use (on TabHolder, which holds the tabs), and the
' picture tab, a check button drawn from a region of a texture (OHLNALHP…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class LICPMIOIGJEGKBBNDEIKNHDMMHPNMMBMIBEO
        Inherits TabHolder

        ' The name of the tab chosen.
        Public Event CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP(ByVal name As String)

        Private Sub OnTab(ByVal tab As Squid.Control) Handles Me.OnChanged
            RaiseEvent CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP(If(tab Is Nothing, "", tab.Name))
        End Sub

        Public Function EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(ByVal name As String) As Squid.Control
            Return GetSegement(name)
        End Function

        ' The chosen tab's name, "" when none is chosen.
        Public Function AKEFEECPAIOGGPNEDKONFEEMLDBAHMDKHLPI() As String
            Return If(SelectedSegment Is Nothing, "", SelectedSegment.Name)
        End Function

        ' Chooses a tab as a click would.
        Public Sub JKGPEFDANHDICFGKMOOIIKHPKBNNBPBJGIBG(ByVal name As String)
            Dim tab = GetSegement(name)
            If tab IsNot Nothing Then TabClicked(tab)
        End Sub

        ' Marks a tab without telling the listeners.
        Public Sub AMODIONKKLFPLGDJFACDDLKFAPHJJFDCDCKJ(ByVal name As String)
            SetIndicatorHere(GetSegement(name))
        End Sub
    End Class

    Public Class OHLNALHPMNGGDENKGKFKFKAFIAEOJLHKIEAI
        Inherits GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK

        ' A click, told to each listener after the click listeners hooked before it (the strip's own tab click,
        ' whose False its toggle listener then overrides with True).
        Public Custom Event DFENDGMMFBCLLANCMLMEOGAPIODHNAEGKLCE As Action(Of Squid.Control)
            AddHandler(ByVal value As Action(Of Squid.Control))
                AddHandler OnMouseClick, Sub(c) value(c)
            End AddHandler
            RemoveHandler(ByVal value As Action(Of Squid.Control))
            End RemoveHandler
            RaiseEvent(ByVal sender As Squid.Control)
            End RaiseEvent
        End Event

        ' The picture: a width by height region at (x, y) of a texture atlasSize pixels square.
        Public Overloads Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal texture As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal atlasSize As Integer)
            Dim region As New DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE(texture, x, y, width, height)
            region.LEAPDPPIPKFDLKPAFMKEGEDHCBKOGOILKHOJ = New Squid.UVCoords With {.U1 = x / atlasSize, .U2 = (x + width) / atlasSize, .V1 = y / atlasSize, .V2 = (y + height) / atlasSize}
            LCMPHFOIFGKECMICBJAHEPFMOFGJKNHCFBPK(region)
        End Sub
    End Class
End Namespace
