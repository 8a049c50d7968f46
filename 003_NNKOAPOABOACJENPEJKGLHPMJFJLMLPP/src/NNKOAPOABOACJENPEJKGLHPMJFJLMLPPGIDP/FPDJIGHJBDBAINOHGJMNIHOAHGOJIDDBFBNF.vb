Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Scrolling list of entries (saved simulations, files, search results); one entry is selected at a time.
Public Class FPDJIGHJBDBAINOHGJMNIHOAHGOJIDDBFBNF
    Inherits Squid.Panel
    Private Const RowHeight As Integer = 20
    Private selected As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
    Public Event KDHJDKHEEAHFPFLPAEIHHALGBILLOIHOLONF(item As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA)
    Public Event GPLNNFJLMAKFCIINNBGAHDNDHBIEEEKHJBDG()
    ' The same selection change under the shorter name the object search handles.
    Public Event GPLNNFJLMAKFCIINNBGAHDNDHBIEEEC()
    Public Event BMLJJGBEIBIIAONBBIPHPFHIDIKCPKAKOIOB()

    Public Sub New()
        AddHandler OnKeyEvent, Sub(s, e) RaiseEvent BMLJJGBEIBIIAONBBIPHPFHIDIKCPKAKOIOB()
    End Sub

    ' The selected entry, or Nothing.
    Public Property MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
        Get
            Return selected
        End Get
        Set(value As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA)
            If value Is selected Then Return
            If selected IsNot Nothing Then selected.Checked = False
            selected = value
            If selected IsNot Nothing Then selected.Checked = True
            RaiseEvent GPLNNFJLMAKFCIINNBGAHDNDHBIEEEKHJBDG()
            RaiseEvent GPLNNFJLMAKFCIINNBGAHDNDHBIEEEC()
        End Set
    End Property

    ' Adds an entry under the others; a click on it selects it and reports it. layoutNow lays the list out at once
    ' instead of on its next update.
    Public Sub MFNNMNHGKJDBHCPIHPFJHPDHDPPFKHKMMIKP(ByVal item As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA, ByVal layoutNow As Boolean)
        item.Size = New Squid.Point(0, RowHeight)
        item.Dock = Squid.DockStyle.Top
        AddHandler item.OnMouseClick, Sub(s) Pick(item)
        Content.Controls.Add(item)
        If layoutNow Then Update()
    End Sub

    Private Sub Pick(ByVal item As BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA)
        MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM = item
        RaiseEvent KDHJDKHEEAHFPFLPAEIHHALGBILLOIHOLONF(item)
    End Sub

    ' Removes every entry.
    Public Sub GFGFOHEJIPEKKCAGKHKGOIBDNHKLHLJCGDHF()
        MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM = Nothing
        Content.Controls.Clear()
    End Sub

    ' Selects the entry whose value is the given text.
    Public Sub GGGFEPJMGMMFADAEINCGNAKEJLLOBKACJGFB(ByVal value As String)
        For Each c As Squid.Control In Content.Controls
            Dim item = TryCast(c, BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA)
            If item IsNot Nothing AndAlso item.IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA = value Then MHJIMHHFPLJBGJPKCHBJGLLAHGOMCGPAICBM = item : Return
        Next
    End Sub

    ' The mouse is over the list.
    Public Function OKOHJOIMDPEDJGCLLALKKOEHMPLAJICHIDHP() As Boolean
        Dim d = Desktop
        Return d IsNot Nothing AndAlso d.HotControl IsNot Nothing AndAlso (d.HotControl Is Me OrElse d.HotControl.IsChildOf(Me))
    End Function

    ' The list or one of its entries has the keyboard focus.
    Public Function EGFDECAMJOHKKPGJKIHLKEPCKMEMAPBCOMFJ() As Boolean
        Dim d = Desktop
        Return d IsNot Nothing AndAlso d.FocusedControl IsNot Nothing AndAlso (d.FocusedControl Is Me OrElse d.FocusedControl.IsChildOf(Me))
    End Function
End Class

' One entry of the list: its text, an icon style and the value it stands for (a path or an index).
Public Class BDABGEJOGCPLCEHJLIJKKCHIEBOJAKEFHPBA
    Inherits Squid.Button
    Public IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA As String
    Private icon As New Squid.Frame With {.Size = New Squid.Point(16, 16), .Position = New Squid.Point(2, 2), .NoEvents = True, .Visible = False}

    Public Sub New()
        Controls.Add(icon)
    End Sub

    Public Sub IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(ByVal value As String)
        Text = value
    End Sub

    Public Function MHHPMHJNDIMHIALAKGOHPLGHNDFDFPMFHPBK() As String
        Return Text
    End Function

    Public Sub FCMGKLBCNKEFPJIPKKEPFCHEBGMODKCBEMJN(ByVal iconStyle As String)
        icon.Style = iconStyle
        icon.Visible = iconStyle <> ""
    End Sub
End Class
End Namespace
