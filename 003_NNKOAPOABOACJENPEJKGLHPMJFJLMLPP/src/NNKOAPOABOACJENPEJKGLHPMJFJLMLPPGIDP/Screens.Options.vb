' The option screens' readable names (display tab Game.GraphicsOptionsFrame, background group
' Gui.BackgroundOptionsFrame), written from their calls: the widgets are the program's own check box,
' slider and stereo panel; the background is the program's sky and its key commands (KENCAK…); what the
' program keeps nowhere (glow, sky brightness and picture) is held here. The frames' designer
' parts are missing: their constructors make the controls they declare.
Namespace Game
    Partial Public Class GraphicsOptionsFrame
        Public Sub New()
            chkGlow = New OptionCheckBox
            chkGrid = New OptionCheckBox
            chkFPS = New OptionCheckBox
            segGrid = New SegmentedControl
            grp3D = New Graphics3DGroup
            grpBackground = New BackgroundGroup
            Panels.Stack(Me, chkGlow, chkGrid, chkFPS, segGrid, grp3D, grpBackground)
        End Sub
    End Class

    Public Class Graphics3DGroup
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Options3DPanel
        Public Sub New()
            chk3D = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            cmd3DPopup = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136902))
            labOptions = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PDFEFGOILKAODJPLLIBDJBLNIDNADKKEGKAE
            Panels.Stack(Me, 200, chk3D, cmd3DPopup, labOptions)
            ' The toggle's side part (which opens the pop-up) takes the whole row; its main part has no handler here.
            cmd3DPopup._Sub.Size = cmd3DPopup.Size
        End Sub
        Public Sub ApplyLanguage()
            UpdateText()
        End Sub
        Public Sub RefreshValues()
            PopulateFromOptions()
        End Sub
    End Class

    Public Class BackgroundGroup
        Inherits Gui.BackgroundOptionsFrame
        Public Sub ApplyLanguage()
            Localize()
        End Sub
        Public Sub RefreshValues()
            RefreshFromSettings()
        End Sub
    End Class

    ' A row of the program's skin buttons, one per choice (the frame only declares it).
    Public Class SegmentedControl
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ButtonRowWindow
        Public Sub New()
            MyBase.New(3)
        End Sub
    End Class

    ' The display flags: the frame-rate meter is the program's (KHDHKG…, which the time bar's meter reads), the grid
    ' the start's (AppState.Settings.ShowGrid); the program keeps no glow flag, so it is held here.
    Public Module GameWorld
        Public ReadOnly Settings As New DisplaySettings, Grid As New GridState
        Public Class DisplaySettings
            Public GlowEnabled As Boolean
            Public ReadOnly Property ShowFPS As Boolean
                Get
                    Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.KHDHKGPOMMMPHEENBACLPMMJMJIAKNMBEKGH
                End Get
            End Property
        End Class
        Public Class GridState
            Public Property Enabled As Boolean
                Get
                    Return Global.AppState.Settings.ShowGrid
                End Get
                Set(ByVal value As Boolean)
                    Global.AppState.Settings.ShowGrid = value
                End Set
            End Property
        End Class
    End Module

    Public Module Interface2D
        Public Sub ToggleGlow()
            GameWorld.Settings.GlowEnabled = Not GameWorld.Settings.GlowEnabled
        End Sub
        Public Sub ToggleGrid()
            GameWorld.Grid.Enabled = Not GameWorld.Grid.Enabled
        End Sub
        ' The program's meter switch: -1 (a checked box) shows the meter, 0 hides it.
        Public Sub SetShowFPS(ByVal value As Integer)
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.JGKONIICGCKJGIKABBDELJNMBJOEEBLAJHKC(value)
        End Sub
    End Module
End Namespace

Namespace Gui
    Partial Public Class BackgroundOptionsFrame
        Public Sub New()
            chkBackground = New OptionCheckBox
            cmbBackground = New UiComboBox
            chkMode = New OptionCheckBox
            sldBrightness = New UiSlider
            Panels.Stack(Me, chkBackground, cmbBackground, chkMode, sldBrightness)
            sldBrightness.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() ' the slider's own set-up: its bar, 100 by 20
        End Sub
    End Class

    Public Class UiSlider
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        Public ReadOnly Labels As New List(Of String)
        Public Sub New()
            BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 1)
        End Sub
        Public Property Value As Single
            Get
                Return GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
            End Get
            Set(ByVal v As Single)
                NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(v)
            End Set
        End Property
        Public Sub SetTooltip(ByVal text As String, ByVal secondText As String)
            SetDebugText(text, secondText)
        End Sub
    End Class

    Public Class UiComboBox
        Inherits DropDownControl
        Public Event SelectedItemChanged()
        Protected Overrides Sub OnSelectionChanged()
            MyBase.OnSelectionChanged()
            RaiseEvent SelectedItemChanged()
        End Sub
    End Class

    Public Module Commands
        Public Sub ToggleBackground()
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.FKKEPOLIBFPOMFAGPMNBPLIJIIGNCGNBDFBF()
        End Sub
        Public Sub ToggleMode()
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.KENCAKNPLIPGPIOFHCMJHNGAMAJCOKLKAEKC.BIONMHPCCBFLFOCIHCODMPBOOCOGCPLJHDAI()
        End Sub
    End Module
End Namespace

Namespace Simulation
    Partial Public Module BodyInfo
        Public ReadOnly Background As New SkyBackground, Settings As New SkySettings
    End Module

    ' The program's sky: shown or hidden there; its brightness and picture name are kept here.
    Public Class SkyBackground
        Public Brightness As Single = 1, Name As String = ""
        Public ReadOnly Property Visible As Boolean
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.MDMCMDCPPFAEDPJDJKILEDMAENFDMMHBLBJK()
            End Get
        End Property
        ' A new picture: the sky is made again before the next frame.
        Public Sub Load(ByVal picture As String)
            Name = picture
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DNJEAGPADOBAHLJEKKONFCMIOBLBLEBMOHFA.EPEGECNAKJDHPNBPNLDFHPPKFFAJIEGFILII()
        End Sub
    End Class

    Public Class SkySettings
        Public ReadOnly Property AlternateMode As Boolean
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJJMEALICJENFIGNBLEGKGLHFCDCENLHLMJD
            End Get
        End Property
        Public ReadOnly Property BackgroundName As String
            Get
                Return Background.Name
            End Get
        End Property
    End Class
End Namespace

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        Public Sub SetTooltip(ByVal text As String, ByVal secondText As String)
            CreateToolTip(text, secondText)
        End Sub
    End Class
End Namespace

' The readable screens refresh their option boxes by assigning Checked and switch their settings in the
' change handlers, so an assignment shows the state silently; a click raises CheckedChanged.
Partial Public Class OptionCheckBox
    Public Shadows Property Checked As Boolean
        Get
            Return MyBase.Checked
        End Get
        Set(ByVal value As Boolean)
            SetChecked(value)
        End Set
    End Property
End Class

' A drop-down choice: items with a shown text and a value, one selected; a change of selection raises
' SelectionChanged.
Public Class DropDownControl
    Inherits Squid.Frame
    Public Class Item
        Public Text, Value As String
    End Class
    Public ReadOnly Items As New List(Of Item)
    Private selected As New Item
    Public Event SelectionChanged()

    Public ReadOnly Property SelectedItem As Item
        Get
            Return selected
        End Get
    End Property

    Public Sub AddItem(ByVal text As String, ByVal value As String)
        Items.Add(New Item With {.Text = text, .Value = value})
    End Sub

    ' Renames the item shown as oldText; a text not yet listed is added.
    Public Sub SetItemText(ByVal oldText As String, ByVal newText As String)
        Dim it = Items.Find(Function(i) i.Text = oldText)
        If it Is Nothing Then AddItem(newText, oldText) Else it.Text = newText
    End Sub

    Public Sub SelectItem(ByVal value As String)
        SelectWhere(Items.Find(Function(i) i.Value = value))
    End Sub

    Public Sub SelectByText(ByVal text As String)
        SelectWhere(Items.Find(Function(i) i.Text = text))
    End Sub

    Private Sub SelectWhere(ByVal it As Item)
        If it Is Nothing OrElse it Is selected Then Return
        selected = it
        OnSelectionChanged()
    End Sub

    Protected Overridable Sub OnSelectionChanged()
        RaiseEvent SelectionChanged()
    End Sub

    Public Sub SetTooltip(ByVal text As String, ByVal secondText As String)
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Me, text, secondText)
    End Sub
End Class
