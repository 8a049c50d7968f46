' Base types of the view side's panels, written from their callers: the property-panel section
' (BOPDHNKL…), the scrolling stack of sections (LCKNEABA…), the skin button (GuiButton), the play/pause
' button (OJLJFLCP…) and the caption label (PDFEFGOI…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' A section of a property panel; UpdateValues copies the current state into its controls.
    Public Class BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
        Inherits Squid.Frame

        Public Overridable Sub UpdateValues()
        End Sub
    End Class

    ' A scrolling panel whose Content stacks the added controls top to bottom, 5 pixels apart; it
    ' scrolls by its bar, the wheel or the calls below.
    Public Class LCKNEABAJAOFFODPDEFNIDMFICMFMNJMELKA
        Inherits Squid.Panel

        Private nextTop As Integer

        Public Sub GJDFPOFCIOACEHLBGPBLDDOHEAAIBMHNJLKD(ByVal item As Squid.Control)
            Content.Controls.Add(item)
            item.Position = New Squid.Point(0, nextTop)
            nextTop += item.Size.y + 5
        End Sub

        Public Sub DDJBJOPDMHCJHCEEKGEHMFBAPPDGEMCKFKDC()
            nextTop = 0
            Content.Controls.Clear()
            CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
        End Sub

        Private Function Range() As Integer
            Return Math.Max(1, Content.Size.y - ClipFrame.Size.y)
        End Function

        ' The content's offset in the view (0 or negative).
        Public ReadOnly Property PKFFMEKIOKDJMKGOHHJLJFLCIHLHMAGACJJL As Squid.Point
            Get
                Return Content.Position
            End Get
        End Property

        Public WriteOnly Property NMPGFAAJKJDICIPDKMLAFCGNJGNDIMJEDEMP As Squid.Point
            Set(ByVal offset As Squid.Point)
                VScroll.Value = CSng(-offset.y / Range())
                Content.Position = New Squid.Point(0, -CInt(VScroll.Value * Range()))
            End Set
        End Property

        ' Scrolls by a number of pixels (down for positive amounts).
        Public Sub BGAOEIFBCMAFDNCJJKCMMDDFBKCFMBJMHOAC(ByVal amount As Integer, ByVal immediate As Boolean)
            VScroll.Value += CSng(amount / Range())
            If immediate Then Content.Position = New Squid.Point(0, -CInt(VScroll.Value * Range()))
        End Sub

        ' True while the pointer is on the scroll bar.
        Public Function OKOHJOIMDPEDJGCLLALKKOEHMPLAJICHIDHP() As Boolean
            Dim d = Desktop
            Return d IsNot Nothing AndAlso d.HotControl IsNot Nothing AndAlso (d.HotControl Is VScroll OrElse d.HotControl.IsChildOf(VScroll))
        End Function

        Public Sub NMLMAHMJNAGDPJNCDDFAKBDIFFHCKFBBGKDE()
            CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
        End Sub

        Public Sub PGHMEHJIBKPGMMMPHPMGMFEODNHJGMODMJDE()
            CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
        End Sub

        ' Back to the top.
        Public Sub CHOBJPJEGBOBKDKDMMBIOEIMDDEJKOLHJGIG()
            VScroll.Value = 0
            Content.Position = New Squid.Point(0, 0)
        End Sub
    End Class

    ' A button drawn with a skin style; NNMGCJLG… sets that style by name.
    Public Class GuiButton
        Inherits Squid.Button

        Public Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByVal styleName As String)
            Style = styleName
        End Sub
    End Class

    ' The play/pause button of the time bar: checked while it shows the paused state.
    Public Class OJLJFLCPMIPMMICDNELBPEKAFCFHADBEGJNJ
        Inherits GuiButton

        Public Function CPEMLPMLBHCDFMOADGAFABPAGCHNFHDIGDJL() As Squid.Control
            Return Me
        End Function

        Public Sub NMDDNDNAILNEPNEJCBOCMJDHLJCMCMKMLJJD()
            Checked = True
        End Sub

        Public Sub PAIAPDPKKPBAGDLHJDLMMOPFFIKGHHHFEMAE()
            Checked = False
        End Sub
    End Class

    ' A caption.
    Public Class PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE
        Inherits Squid.Label
    End Class

End Namespace
