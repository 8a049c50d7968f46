' The side-panel tab's readable names (PanelTab), written from its calls and joined to the program: its
' base is the fading window FCGKDFPC…, its click area HCLEIA…, its icon the skin check button GLOPAF…;
' the panel it opens is the GUI root's side panel (POBBGB…), the toolbar its button window, the pointer
' test the interface manager's, the frame count the world clock's.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP

Namespace Gui
    ' A fader of the program (GLNFNB…) under the tab's names.
    Public Class FaderParts
        Private ReadOnly f As N.GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        Public Sub New(ByVal fader As N.GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI)
            f = fader
        End Sub
        Public Sub FadeIn()
            f.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
        End Sub
        Public Sub FadeOut()
            f.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
        End Sub
        Public Sub FadeTo(ByVal opacity As Single)
            f.EGMBAAHHDOKEFMHCDCJFMAKCMMKLFEPCDEII(opacity)
        End Sub
        Public Function IsFadedOut() As Boolean
            Return Not f.BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()
        End Function
        Public Function IsShown() As Boolean
            Return f.LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK()
        End Function
    End Class

    Public Class BaseFrame
        Inherits N.FCGKDFPCBELMDHKFEIPHIIHLLHFEMCIGMACN
        Public ReadOnly Property WindowFader As FaderParts
            Get
                Return New FaderParts(Transition)
            End Get
        End Property
    End Class

    Public Class HotArea
        Inherits N.HCLEIAKDHIDAMNGNOLICABMGLFKNMMJFPABF
        Public Event OnClicked(ByVal sender As Squid.Control)
        Public Event OnPressed(ByVal sender As Squid.Control)
        Private Sub Clicked(ByVal sender As Squid.Control) Handles Me.NEKEGLKBNLJIDHOEJCFELGMNAHIEPKDPHEJF
            RaiseEvent OnClicked(sender)
        End Sub
        Private Sub Pressed(ByVal sender As Squid.Control) Handles Me.FDDJLAEIDBCCNAKMGINCCDLAIABBIIBHFJHM
            RaiseEvent OnPressed(sender)
        End Sub
        Public Sub SetTooltip(ByVal text As String, ByVal secondText As String)
            BGCHLFODAJMKNMIBHBFPOPIFEPCJFMALOBCP(text, secondText)
        End Sub
    End Class

    Public Class ToggleIcon
        Inherits N.GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        Public Sub SetChecked(ByVal value As Boolean)
            AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(value)
        End Sub
        Public Function IsChecked() As Boolean
            Return Checked
        End Function
        ' Highlighted shows the hover look; off, the look of its checked state.
        Public Sub SetHighlight(ByVal value As Boolean)
            State = If(value, Squid.ControlState.Hot, If(Checked, Squid.ControlState.Checked, Squid.ControlState.Default))
        End Sub
    End Class

    Public NotInheritable Class UiHelper
        Public Shared Function MakePoint(ByVal x As Integer, ByVal y As Integer) As Squid.Point
            Return N.DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(x, y)
        End Function
    End Class

    ' The tab's parts, made as the program's side tab makes its own.
    Partial Public Class PanelTab
        Public Sub New()
            Skin = New Squid.Frame : ClickArea = New HotArea : Icon = New ToggleIcon
            Transparent = New Fader
            Size = New Squid.Point(20, 300)
            For Each c As Squid.Control In New Squid.Control() {Skin, Icon, ClickArea}
                c.Size = Size
                Controls.Add(c)
            Next
            AddHandler OnSizeChanged, AddressOf Tab_SizeChanged
        End Sub

        ' Keeps the tab above the windows it overlaps.
        Private Sub ShowTab()
            BringToFront()
        End Sub
    End Class
End Namespace

Partial Public Class Globals
    Public Shared ReadOnly Game As New GameParts, Timer As New TimerParts

    Public Class TimerParts
        Public ReadOnly Property FrameCount As Integer
            Get
                Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount
            End Get
        End Property
    End Class

    Public Class GameParts
        Public ReadOnly Ui As New UiParts, Audio As New AudioParts

        Public Function IsInterfaceVisible() As Boolean
            Return Not N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.KAIBFLHPGLFLOCJOHIHDFHOHFGDEJLKNJLDI()
        End Function

        Public Function IsMouseInside(ByVal location As Squid.Point, ByVal size As Squid.Point) As Boolean
            Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.BJNDJPHKCCNMHACNGHOMFOAALILLONGMFAAM(location, size)
        End Function
    End Class

    ' Interface sounds: no audio device is driven; the last sound asked for is kept.
    Public Class AudioParts
        Public LastSound As String
        Public Sub PlaySound(ByVal name As String)
            LastSound = name
        End Sub
    End Class

    Public Class UiParts
        Public ReadOnly Panel As New PanelParts, PanelFrame As New PanelFrameParts
        Private Shared ReadOnly Property Root As N.FHAOGDHKPMIEHBNLDNKDNELFEJOKELMILPEN
            Get
                Return N.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance
            End Get
        End Property
        Public ReadOnly Property Toolbar As ToolbarParts
            Get
                Return New ToolbarParts
            End Get
        End Property

        ' The toolbar: the GUI root's button window.
        Public Class ToolbarParts
            Public ReadOnly Property WindowFader As Gui.FaderParts
                Get
                    Return New Gui.FaderParts(Root.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.Transition)
                End Get
            End Property
            Public ReadOnly Property Size As Squid.Point
                Get
                    Return Root.PFPNLMKBPDPNHLGPLGPCEAMEFEMCAPIPGNGM.Size
                End Get
            End Property
        End Class

        ' The side panel: open while its window is shown or showing.
        Public Class PanelParts
            Private ReadOnly Property Window As N.POBBGBKOIJPPMNGDOFMJENGMFAFBFGPIHBFL
                Get
                    Return Root.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE
                End Get
            End Property
            Public Function IsOpen() As Boolean
                Return New Gui.FaderParts(Window.Transition).IsShown()
            End Function
            ' The flag asks for an instant change; the tab always slides (False).
            Public Sub Open(ByVal instant As Boolean)
                Call New Gui.FaderParts(Window.Transition).FadeIn()
            End Sub
            Public Sub Close(ByVal instant As Boolean)
                Call New Gui.FaderParts(Window.Transition).FadeOut()
            End Sub
        End Class

        ' The backdrop behind the side panel: the panel's place, with its own fader.
        Public Class PanelFrameParts
            Private ReadOnly fader As New N.GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
            Public ReadOnly Property OpacityFader As Gui.FaderParts
                Get
                    Return New Gui.FaderParts(fader)
                End Get
            End Property
            Public ReadOnly Property Location As Squid.Point
                Get
                    Return Root.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.Location
                End Get
            End Property
            Public ReadOnly Property Size As Squid.Point
                Get
                    Return Root.PEKCPCMOEPNHAIHKPKDFAGFAKMCMDFGKNJHE.Size
                End Get
            End Property
        End Class
    End Class
End Class
