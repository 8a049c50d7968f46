' The screen options panel's readable names (Panels.ScreenPrefs), written from its calls: its groups are the
' trails panel, the program's light options (GraphicsOptionsFrame: light system, ambient, dust shadows) and
' option groups, and the overlay frame (Screens.Overlay.vb); the display switches it edits are kept here, as the program names none of them.
Namespace Panels
    Public Class TrailsPrefs
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.TrailsPanel
        Public Sub New()
            chkTrails = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PanelCheckBox
            chkAuto = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PanelCheckBox
            txtMinSegments = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PanelTextBox With {.Size = New Squid.Point(100, 20)} ' 100 by 20 as the other number boxes; its text field fills it
            labCurrent = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PanelLabel
            cmdDel = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PanelButton
            Stack(Me, chkTrails, chkAuto, txtMinSegments, labCurrent, cmdDel)
        End Sub
        Public Sub LoadStrings()
            Setup()
        End Sub
        Public Sub UpdateState()
            UpdatePanel()
        End Sub
    End Class

    Public Class LightPrefs
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GraphicsOptionsFrame
        Public Sub New()
            chkNewLightSystem = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            chkDustShadows = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            chkPhantomSun = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            chkCreateCollisionLights = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
            sldAmbient = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            SizeSlider = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
            Stack(Me, chkNewLightSystem, sldAmbient, chkDustShadows, chkPhantomSun, chkCreateCollisionLights, SizeSlider)
            ' The sliders' own set-up (their bars, 100 by 20); the ambient level is a colour channel, which the lit colour caps at 1.
            sldAmbient.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() : SizeSlider.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG() : sldAmbient.BMCFBBMCAGNOBJOMALHIHFOEOAIDFGAIGNBM(0, 1)
        End Sub
        Public Sub LoadStrings()
            AcquireGraphics()
        End Sub
        Public Sub UpdateState()
            StoreGraphics()
        End Sub
    End Class

    ' A group of the panel's boxes; the panel keeps the boxes it puts in it in step itself.
    Partial Public Class ScreenPrefs
        ' The designer puts the groups, and the boxes it adds to two of them, at one spot: one under another.
        Public Sub New()
            InitializeControls()
            Stack(grpConstellations, grpConstellations.Controls.ToArray())
            Stack(grpBodies, grpBodies.Controls.ToArray())
            Stack(Me, Controls.ToArray())
        End Sub
    End Class

    Public Class PrefsGroup
        Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Sub LoadStrings()
        End Sub
        Public Sub UpdateState()
        End Sub
    End Class

    Public Class BodiesPrefs
        Inherits PrefsGroup
    End Class

    Public Module PrefsLayout
        ' Puts the controls one under another, each as high as it is (at least 20) and 5 apart; the owner is as big as
        ' the column.
        Public Sub Stack(ByVal owner As Squid.Control, ByVal ParamArray items() As Squid.Control)
            Dim y = 0, w = 0
            For Each c In items
                c.Position = New Squid.Point(0, y)
                owner.Controls.Add(c)
                y += Math.Max(c.Size.y, 20) + 5 : w = Math.Max(w, c.Size.x)
            Next
            owner.Size = New Squid.Point(w, y - 5)
        End Sub
        ' The same in a column of the given width, each control 20 high, the owner as high as the column.
        Public Sub Stack(ByVal owner As Squid.Control, ByVal width As Integer, ByVal ParamArray items() As Squid.Control)
            For Each c In items
                c.Size = New Squid.Point(width, 20)
            Next
            Stack(owner, items)
            owner.Size = New Squid.Point(width, items.Length * 25)
        End Sub
        ' Buttons in a row, 40 square and 45 apart, the owner as long as the row.
        Public Sub Row(ByVal owner As Squid.Control, ByVal ParamArray items() As Squid.Control)
            For i = 0 To items.Length - 1
                items(i).Size = New Squid.Point(40, 40)
                items(i).Position = New Squid.Point(i * 45, 0)
                owner.Controls.Add(items(i))
            Next
            owner.Size = New Squid.Point(items.Length * 45, 40)
        End Sub
    End Module

    Public NotInheritable Class ViewCommands
        Public Shared Sub ToggleLabels()
            Core.Scene.Labels.LabelsVisible = Not Core.Scene.Labels.LabelsVisible
        End Sub
        Public Shared Sub ToggleHighlights()
            Core.DisplaySettings.ShowHighlights = Not Core.DisplaySettings.ShowHighlights
        End Sub
        Public Shared Sub ToggleHill()
            Core.DisplaySettings.ShowHill = Not Core.DisplaySettings.ShowHill
        End Sub
        Public Shared Sub ToggleLagrange()
            Core.DisplaySettings.ShowLagrange = Not Core.DisplaySettings.ShowLagrange
        End Sub
        Public Shared Sub ToggleProjectedPath()
            Core.DisplaySettings.ShowProjectedPath = Not Core.DisplaySettings.ShowProjectedPath
        End Sub
        Public Shared Sub ToggleRelationLines()
            Core.DisplaySettings.ShowRelationLines = Not Core.DisplaySettings.ShowRelationLines
        End Sub
    End Class
End Namespace

Namespace Core
    Public NotInheritable Class Scene
        Public Shared ReadOnly Labels As New LabelSwitch
        Public Class LabelSwitch
            Public LabelsVisible As Boolean = True
        End Class
    End Class

    Public NotInheritable Class DisplaySettings
        Public Shared ShowHighlights, ShowProjectedPath, ShowRelationLines, ShowHill, ShowLagrange As Boolean
    End Class

    Public NotInheritable Class MainUI
        Public Shared ReadOnly ToolTips As New TooltipSetter
        Public Class TooltipSetter
            Public Sub SetToolTip(ByVal control As Squid.Control, ByVal text As String, ByVal secondText As String)
                NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(control, text, secondText)
            End Sub
        End Class
    End Class
End Namespace

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' The check box under the names the screen panel uses; Toggled is its change event.
    Partial Public Class IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        Public WriteOnly Property Caption As String
            Set(ByVal value As String)
                SetText(value)
            End Set
        End Property
        ' Shows a state without raising Toggled (the panel's refresh; a click raises it).
        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(ByVal value As Boolean)
                SetChecked(value)
            End Set
        End Property
        Public Custom Event Toggled As JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDCEventHandler
            AddHandler(ByVal value As JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDCEventHandler)
                AddHandler JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC, value
            End AddHandler
            RemoveHandler(ByVal value As JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDCEventHandler)
                RemoveHandler JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC, value
            End RemoveHandler
            RaiseEvent(ByVal sender As Squid.Control)
            End RaiseEvent
        End Event
    End Class

    ' The slider's bar and number box, which nothing else makes.
    Partial Public Class MAHFHIPMIOJGEOIEMGEJPGACAFGPJJLDDNCH
        Public Sub New()
            _Hscrollbar = New Squid.HScrollbar
            Controls.Add(_Hscrollbar)
            DJOGDJBADFNJFPEJIEDEHBCKHPFHPABOPMJF()
        End Sub
    End Class
End Namespace
