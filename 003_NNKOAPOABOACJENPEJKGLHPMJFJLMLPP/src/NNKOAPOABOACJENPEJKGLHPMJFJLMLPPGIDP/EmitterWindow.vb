' Edits the emission settings (rate, speed and spread) of the currently selected scene object
' through a window with three sliders and a reset button. FinalSetup places the window.
' SE_Analysis_Emitter applies themes, properties and label fonts from Translator text to each
' control. A change to any slider, or a reset, writes all three slider values to the World.Objects
' entry at the selection's index, but only after World.Bodies.IsValid accepts that index.
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Localization

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class EmitterWindow
Inherits GuiWindow

#Region "Components"

    Private WithEvents sldFOV As TrackerWithBoxes
    Private WithEvents sldFOV2 As TrackerWithBoxes
    Private WithEvents sldFOV3 As TrackerWithBoxes

#Region "Other"
    Private WithEvents cmdReset As ImageButton
#End Region

#End Region

    Public Overrides Sub FinalSetup()
        ' Moves the window up by its own height, so it sits above the point it started at; for
        ' example, y = 500 with height 200 gives y = 300.
        Position = GuiTools.MakePoint(Position.x, Position.y - Size.y)
        ' This step takes the shifted point from the line above, so the order of the two
        ' assignments matters.
        Position = GuiTools.GetPosition(Position, Location, Size, GuiTools.MakePoint(10, 10))
    End Sub

#Region "Menu + Form"

    Public Sub SE_Analysis_Emitter()
        ' When IsLoaded returns false, every step below is skipped and the controls keep whatever
        ' theme and text they already had.
        If Translator.IsLoaded(3184) Then
            sldFOV.LoadTheme(Translator.GetText(168916))
            sldFOV2.LoadTheme(Translator.GetText(168932))
            sldFOV3.LoadTheme(Translator.GetText(168962))
            cmdReset.LoadTheme(Translator.GetText(169002), Translator.GetText(169016))
            sldFOV.SetProperty(Translator.GetText(169074), "")
            sldFOV2.SetProperty(Translator.GetText(169136), "")
            sldFOV3.SetProperty(Translator.GetText(169206), "")
            cmdReset.Text = Translator.GetText(169276)
            ' Each slider's theme gets LoadLabelFont before its SetLabelFont calls.
            sldFOV.GetTheme.LoadLabelFont()
            sldFOV.GetTheme.SetLabelFont(Translator.GetText(169290), Translator.GetText(169296))
            sldFOV.GetTheme.SetLabelFont(Translator.GetText(169302), Translator.GetText(169312))
            sldFOV.GetTheme.SetLabelFont(Translator.GetText(169322), Translator.GetText(169332))
            sldFOV.GetTheme.SetLabelFont(Translator.GetText(169342), Translator.GetText(169352))
            sldFOV2.GetTheme.LoadLabelFont()
            sldFOV2.GetTheme.SetLabelFont(Translator.GetText(169362), Translator.GetText(169368))
            sldFOV2.GetTheme.SetLabelFont(Translator.GetText(169374), Translator.GetText(169384))
            sldFOV2.GetTheme.SetLabelFont(Translator.GetText(169394), Translator.GetText(169406))
            sldFOV2.GetTheme.SetLabelFont(Translator.GetText(169418), Translator.GetText(169428))
            sldFOV3.GetTheme.LoadLabelFont()
            sldFOV3.GetTheme.SetLabelFont(Translator.GetText(169438), Translator.GetText(169444))
            sldFOV3.GetTheme.SetLabelFont(Translator.GetText(169450), Translator.GetText(169460))
            sldFOV3.GetTheme.SetLabelFont(Translator.GetText(169470), Translator.GetText(169480))
        End If
    End Sub

#End Region

#Region "Slider"

    Private Sub cmdReset_OnMouseClick(ByVal sender As Squid.Control) Handles cmdReset.OnMouseClick
        ' The defaults are set on the sliders first because the writes below read them back
        ' through GetValue.
        Me.sldFOV.SetValue(0.3!)
        Me.sldFOV2.SetValue(0.77!)
        Me.sldFOV3.SetValue(0.0!)

        ' Nothing is written to any object when the selection index fails IsValid.
        Dim i As Integer = World.Engine.Scene.Selection.Target.GetIndex()
        If World.Bodies.IsValid(i) Then
            World.Objects(i).EmitterRate = Me.sldFOV.GetValue()
            World.Objects(i).EmitterSpeed = Me.sldFOV2.GetValue()
            World.Objects(i).EmitterSpread = Me.sldFOV3.GetValue()
        End If
    End Sub

    ''' <summary>
    ''' All three sliders share this handler, so moving any one of them rewrites all three emitter
    ''' fields from the current slider values.
    ''' </summary>
    Private Sub sldFOV_ValueChanged(ByVal sender As Squid.Control) Handles sldFOV.ValueChanged, sldFOV2.ValueChanged, sldFOV3.ValueChanged
        Dim i As Integer = World.Engine.Scene.Selection.Target.GetIndex()
        If World.Bodies.IsValid(i) Then
            World.Objects(i).EmitterRate = Me.sldFOV.GetValue()
            World.Objects(i).EmitterSpeed = Me.sldFOV2.GetValue()
            World.Objects(i).EmitterSpread = Me.sldFOV3.GetValue()
        End If
    End Sub

#End Region

End Class
End Namespace
