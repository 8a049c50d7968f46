' Builds a page showing a reset button, a total-mass readout and a message button, stacked in one
' column. Clicking reset scatters the bodies at random around the focused body, which is then
' placed at the origin and stopped before the simulation refreshes. UpdateValues refreshes the
' mass readout from the statistics.
Imports Squid

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ResetPage
    Inherits PageBase

    Public Sub New()


        ' The runtime is initialized before any controls are added or captions are read.
        AppRuntime.Instance.Initialize()
        Controls.Add(AutoReset)
        Controls.Add(TotalMass)
        Controls.Add(LangTest)
        AutoReset.Position = Geometry.CreatePoint(50, 0)
        TotalMass.Position = Geometry.CreatePoint(50, 35)
        LangTest.Position = Geometry.CreatePoint(50, 70)
        DefaultValues()
    End Sub

    Public Sub DefaultValues()
        AutoReset.Text = Globals.Language.Translate(EncodedStrings.Table.Read(200494))
        TotalMass.SetCaption(Globals.Language.Translate(EncodedStrings.Table.Read(200524)))
        ' Unlike the other two captions, this text is not passed through the translator.
        LangTest.Text = EncodedStrings.Table.Read(200554)
    End Sub

    Private WithEvents AutoReset As New MenuButton
    Private WithEvents LangTest As New MenuButton
    Private WithEvents TotalMass As New ValueLabel


    Private Sub AutoReset_Click(ByVal sender As Squid.Control) Handles AutoReset.OnMouseClick
        If EncodedStrings.Table.ReadBoolean(3608) Then
            ' Nothing is reset when the focus index is 0.
            If Globals.Focus.BodyIndex = 0 Then Return
            Dim HewRange As Double = Globals.Bodies(Globals.Focus.BodyIndex).Radius * 100
            Dim HNewPosition As Physics.Vector
            Dim KCCount As Double = 0.1
            For i = 1 To Globals.BodyCount()
                ' Each coordinate lies in (-range/2, range/2], and Y is also scaled by 0.1. For
                ' example, radius 2 gives range 200, so X and Z fall in (-100, 100] and Y in (-10,
                ' 10].
                HNewPosition.X = -(Rnd() * HewRange) + HewRange / 2
                HNewPosition.Y = (-(Rnd() * HewRange) + HewRange / 2) * KCCount
                HNewPosition.Z = -(Rnd() * HewRange) + HewRange / 2
                Globals.Bodies(i).Position = HNewPosition
            Next i
            ' The loop also moved the focused body, so it is put back at the origin here and its
            ' velocity is zeroed.
            Dim HScan As Body = Globals.Bodies(Globals.Focus.BodyIndex)
            HScan.Position = New Physics.Vector(0, 0, 0)
            Dim HScan2 As Body = Globals.Bodies(Globals.Focus.BodyIndex)
            HScan2.Velocity = New Physics.Vector(0, 0, 0)
            Globals.Simulation.Refresh()
        End If
    End Sub


    Public Overrides Sub UpdateValues()
        TotalMass.SetValue(Globals.FormatValue(Globals.Statistics.TotalMass(), 3))
    End Sub

    Private Sub LangTest_Click(ByVal sender As Squid.Control) Handles LangTest.OnMouseClick
        Globals.Messages.Show(EncodedStrings.Table.Read(200582))
        ' Rnd() returns a value in [0, 1), so each branch runs about half the time.
        If Rnd() > 0.5 Then
            Globals.Messages.Show(EncodedStrings.Table.Read(200590))
        Else
            Globals.Messages.Show(EncodedStrings.Table.Read(200598))
        End If
    End Sub


End Class
End Namespace
