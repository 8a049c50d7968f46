' The overlay options frame's readable names (UniverseSandbox.OverlayFrame), written from its calls: the
' overlay's lines and labels switches and its type, kept on the start's overlay and renderer states; its
' boxes are the program's check box; the screen panel's constellations group is this frame.
Partial Public NotInheritable Class AppState
    Partial Public Class OverlayState
        Public ShowLines, ShowLabels As Boolean
    End Class

    Partial Public Class RendererState
        Public OverlayType As String = ""
        Public Sub SetOverlayType(ByVal value As String)
            OverlayType = value
        End Sub
    End Class
End Class

Namespace UniverseSandbox
    Public Class CheckBoxControl
        Inherits OptionCheckBox
        Public Sub SetCaption(ByVal text As String)
            SetText(text)
        End Sub
    End Class

    Public NotInheritable Class DisplayCommands
        Public Shared Sub ToggleLabels()
            AppState.Overlay.ShowLabels = Not AppState.Overlay.ShowLabels
        End Sub
        Public Shared Sub ToggleLines()
            AppState.Overlay.ShowLines = Not AppState.Overlay.ShowLines
        End Sub
    End Class

    Partial Public Class OverlayFrame
        Public Sub New()
            chkConst = New CheckBoxControl
            cmbType = New DropDownControl
            chkLables = New CheckBoxControl
            chkLines = New CheckBoxControl
            Panels.Stack(Me, chkConst, cmbType, chkLables, chkLines)
        End Sub
    End Class
End Namespace

Namespace Panels
    Public Class ConstellationsPrefs
        Inherits UniverseSandbox.OverlayFrame
        Public Sub LoadStrings()
            SetupTexts()
        End Sub
        Public Sub UpdateState()
            SyncWithSettings()
        End Sub
    End Class
End Namespace
