' The readable globals the selection (N/Selection.vb) and the background re-load worker (N/BackgroundRenderer.vb)
' name, written from their calls. Nothing in the program creates either, so these are not reached.
Imports MTV3D65

Partial Public Class Globals
    Public Shared ReadOnly Gui As New GuiParts, DebugConsole As New DebugConsoleParts, Background As New BackgroundParts,
        SelectionHistory As New SelectionHistoryParts
    Public Shared RenderSurface As TVRenderSurface

    Public Class GuiParts
        Public ReadOnly Panels As New PanelParts
        Public Sub ShowMessage(ByVal text As String)
            NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ShowStatus(text)
        End Sub
        Public Class PanelParts
            Public ReadOnly ObjectInfo As New ObjectInfoParts
        End Class
        ' The selected body's id as the object-info panel holds it (-99: none).
        Public Class ObjectInfoParts
            Public SelectedId As Integer = -99
            Public Sub ClearHighlight()
            End Sub
        End Class
    End Class

    Public Class DebugConsoleParts
        Inherits ProgramLog
        Public Sub AddLine(ByVal text As String, ByVal fileOnly As Boolean)
            WriteLine(text, fileOnly)
        End Sub
    End Class

    Public Class BackgroundParts
        Public Image As Bitmap
        Public Sub SetImage(ByVal image As Bitmap)
            Me.Image = image
        End Sub
    End Class

    ' The selections before each change, oldest first.
    Public Class SelectionHistoryParts
        Public ReadOnly Entries As New List(Of Integer())
        Public Sub Record(ByVal ids As Integer())
            Entries.Add(ids)
        End Sub
    End Class
End Class
