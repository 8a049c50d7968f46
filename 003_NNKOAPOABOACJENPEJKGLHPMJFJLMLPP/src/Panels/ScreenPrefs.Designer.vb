Namespace Panels
Partial Public Class ScreenPrefs
    Inherits Squid.Frame

#Region "Controls"

	Public WithEvents chkLables As OptionCheckBox
	Public WithEvents chkHighlights As OptionCheckBox
	Public WithEvents chkProjPath As OptionCheckBox
	Public WithEvents chkRelationLines As OptionCheckBox
	Public WithEvents chkHill As OptionCheckBox
	Public WithEvents chkLagrange As OptionCheckBox
	Public WithEvents grpTrails As TrailsPrefs
	Public WithEvents grpBodies As BodiesPrefs
	Public WithEvents grpConstellations As ConstellationsPrefs
	Public WithEvents grpLight As LightPrefs

#End Region

    Public Sub InitializeControls()

		Me.AutoSetup = False
		Me.Movable = True
		Me.Name = "Frame1"
		Me.Size = New System.Drawing.Size(228, 276)
		Me.Text = "Frame1"
		Me.Visible = False

		Me.grpConstellations = New ConstellationsPrefs()
		Me.Controls.Add(Me.grpConstellations)

		Me.chkLagrange = New OptionCheckBox()
		Me.grpConstellations.Controls.Add(Me.chkLagrange)

		Me.chkHill = New OptionCheckBox()
		Me.grpConstellations.Controls.Add(Me.chkHill)

		Me.chkRelationLines = New OptionCheckBox()
		Me.grpConstellations.Controls.Add(Me.chkRelationLines)

		Me.chkProjPath = New OptionCheckBox()
		Me.grpConstellations.Controls.Add(Me.chkProjPath)

		Me.grpBodies = New BodiesPrefs()
		Me.Controls.Add(Me.grpBodies)

		Me.chkHighlights = New OptionCheckBox()
		Me.grpBodies.Controls.Add(Me.chkHighlights)

		Me.chkLables = New OptionCheckBox()
		Me.grpBodies.Controls.Add(Me.chkLables)

		Me.grpLight = New LightPrefs()
		Me.Controls.Add(Me.grpLight)

		Me.grpTrails = New TrailsPrefs()
		Me.Controls.Add(Me.grpTrails)

    End Sub

End Class
End Namespace
