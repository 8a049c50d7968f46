' Wraps a Squid.Button in a frame to make one clickable row of a group list, with an optional icon
' docked on its left. The button fills the frame and owns the text, so Text and Multiline pass
' through to it. Each button click raises Clicked with False and stores a time reading. A
' mouse-down within 0.5 of that reading raises Clicked again with True, which is how a double
' click is reported.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class GroupItem
    Inherits Squid.Frame
    Public GroupName As String = ""

    Public WithEvents Icon As Squid.Frame
    Public WithEvents Button As Squid.Button
    ''' <summary>
    ''' Time reading from the last click; it starts at 0, so the first press never counts as a
    ''' double click.
    ''' </summary>
    Private LastClick As Double
#Region "Methods"
    Public Sub New()
        Me.Button = New Squid.Button()
        Me.Controls.Add(Me.Button)
        Me.Button.Dock = Squid.DockStyle.Fill
        ' The button is docked to Fill before the icon exists, so a later SetIcon docks the icon
        ' to the left of it.
        Me.Button.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.ENJFCOMJGJHOJGFDIDPNKABDDIBMHOOFMNCG
        Me.Button.FadeSpeed = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.KFLMJFMMDMPOJPNFAICDAAIMOKNPNFKDJJNJ
    End Sub

    Public Sub SetIcon(ByVal IconFile As String)
        ' An empty name adds no icon, so the button keeps the whole row.
        If IconFile = "" Then Exit Sub
        Me.Icon = New Squid.Frame()
        Me.Icon.Style = IconFile
        ' The icon is 20 wide, and its height is left to the Left docking.
        Me.Icon.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, 0)
        Me.Icon.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, 0)
        Me.Icon.Dock = Squid.DockStyle.Left
        Me.Controls.Add(Me.Icon)
    End Sub

    Public Property Multiline As Boolean
        Get
            Return Me.Button.TextWrap
        End Get
        Set(ByVal value As Boolean)
            Me.Button.TextWrap = value
            ' Height is only recomputed when the property is set to True. Setting it to False, or
            ' changing Text later, leaves the current size unchanged.
            If value Then
                Dim font As Integer = IMOCCHBEJEBPELPBCHNGOOOALJGDCFGFKPLM.AFPAJLJGMPPLGGPABDOPLIPDADFDPIMBMKKE(Squid.GUI.GetStyle(Me.Button.Style).Default.Font)
                Dim lineLength, lineCount As Integer
                Dim textSize As Squid.Point = Squid.GUI.Renderer.GetTextSize(Me.Button.Text, font)
                ' The text is wrapped at 50 characters and its lines are counted, with each line
                ' given 20 pixels. For example, 3 lines give a height of 60, and the width stays
                ' as it is.
                lineLength = 50
                Dim wrapped As String = OANFBAGLPAGFBLKBAJBNCJHNPMCIGJCNKPMC.BELNLBMCJMLIELFJIACHEKPHGMALKPLAENAB(Me.Button.Text, lineLength)
                lineCount = OANFBAGLPAGFBLKBAJBNCJHNPMCIGJCNKPMC.HNDJEBIKMHDHPHNKJEEMOGJNNAGGJHCJNBCC(wrapped)
                Dim height As Integer = lineCount * 20
                Me.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Size.x, height)
            End If
        End Set
    End Property

    Public Property Text As String
        Get
            Return Me.Button.Text
        End Get
        Set(ByVal value As String)
            Me.Button.Text = value
        End Set
    End Property

    Public Event Clicked As ClickedHandler

    Private Sub Button_MouseDown(ByVal sender As Squid.Control) Handles Button.OnMouseDown
        ' On a second press, for example 0.3 after the last click, Clicked fires with True. The
        ' click that follows still raises a plain Clicked and resets the reading.
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI() - LastClick < 0.5 Then
            RaiseEvent Clicked(Me, True)
        End If
    End Sub

    Private Sub Button_MouseClick(ByVal sender As Squid.Control) Handles Button.OnMouseClick
        LastClick = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI()
        RaiseEvent Clicked(Me, False)
    End Sub

    Public Delegate Sub ClickedHandler(ByVal sender As GroupItem, ByVal DblClick As Boolean)

#End Region
End Class
End Namespace
