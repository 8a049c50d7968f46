' Keeps a small set of billboard particles on a TrueVision3D mini mesh, one mesh slot per
' particle, tied to a host body. Per-particle state lives in parallel arrays inside the
' ParticleData structure, and all methods read and write it by slot index.
' MKHEBHHAGPHAGJGCNMKNOENJJGJNDHMPIBBK sets things up through Initialize and places the particle.
' Each frame, HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL may emit a particle, then updates transforms
' and colors. OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC recolors only when the global color mode
' changes. AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI draws the mesh, and the clear method tears
' everything down.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
	Public Class IDBAHFFGLMGAGMLPKKPAEKIJEFOFOINKPCBI
		''' <summary>
		''' Value-type field that is mutated in place through Me.m_Data. Every array is indexed by
		''' the same slot number as the mesh.
		''' </summary>
		Private m_Data As ParticleData
		''' <summary>
		''' Assigned only in Initialize and released by Destroy in the clear method. Slot i of this
		''' mesh shows particle i.
		''' </summary>
		Private m_Mesh As TVMiniMesh
		Private Const DistanceScale As Integer = 30

		Public Sub New()
			' The constructor creates neither the arrays nor the mesh, so m_Mesh stays Nothing
			' until Initialize runs.
			FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
		End Sub

		''' <summary>
		''' Setting Count to 0 makes every per-slot loop run zero times. Deactivating makes both
		''' update methods return at their Active check, so nothing touches the destroyed mesh
		''' afterwards.
		''' </summary>
		Public Sub IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
			Me.m_Data.Count = 0
			Me.m_Mesh.Destroy()
			Me.JEOAMBBPCGAPAMMPBIBAEGMMGJAOKADGKHKE(False)
		End Sub

		Public Function DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() As Boolean
			Return Me.m_Data.Active
		End Function

		Public Sub JEOAMBBPCGAPAMMPBIBAEGMMGJAOKADGKHKE(ByVal value As Boolean)
			Me.m_Data.Active = value
		End Sub

		''' <summary>
		''' Only the working Colors array changes here. Nothing reaches the mesh until UpdateColor
		''' calls SetColor.
		''' </summary>
		Public Sub EDDKBOHMFBFPAFEHHCEMEJECPICCFIEGLLHF()
			For i As Integer = 0 To Me.m_Data.Count - 1
				Me.m_Data.Colors(i) = Me.m_Data.RealColors(i)
			Next
		End Sub

		Public Sub PJPCOIBDFNIMEKBCMEGNEHNPFLJDBLADMKOI()
			For i As Integer = 0 To Me.m_Data.Count - 1
				Me.m_Data.Colors(i) = Me.m_Data.VividColors(i)
			Next
		End Sub

		''' <summary>
		''' Age is the current clock value minus the slot's birth time, in the same units as
		''' BirthTimes.
		''' </summary>
		Private Function GetAge(ByVal index As Integer) As Double
			Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - Me.m_Data.BirthTimes(index)
		End Function

		''' <summary>
		''' Returns 1 at birth and falls linearly to 0 at age SECONDS_DAY, then holds at 0. For
		''' example, an age of a quarter of SECONDS_DAY gives 0.75.
		''' </summary>
		Private Function GetLifeFraction(ByVal index As Integer) As Double
			Dim remaining As Double = SECONDS_DAY - Me.GetAge(index)
			Return If(remaining > 0.0, (SECONDS_DAY - Me.GetAge(index)) / SECONDS_DAY, 0.0)
		End Function

		Private Sub UpdateColor(ByVal index As Integer)
			' When the guard call with 1156 returns True, the slot's color on the mesh is left
			' unchanged.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1156) Then
				Return
			End If
			Dim alpha As Single
			' Modes above 1 ignore the particle's own colors. They start from the host body's
			' color, converted by MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO, and only the listed cases
			' adjust it. Any mode above 6 uses the converted color as it is.
			If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB > 1 Then
				Dim bodyColor As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me.m_Data.HostBody).MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB)
				Select Case DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB
					' Cases 2, 3 and 4 run identical code. Each passes the two components through
					' the same call with bounds 0 and 1 and end values 0.8 to 1 and 0.5 to 1.
					Case 2
						bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 0.0, 1.0, 0.800000011920929, 1.0))
						bodyColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(bodyColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 0.0, 1.0, 0.5, 1.0))
					Case 3
						bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 0.0, 1.0, 0.800000011920929, 1.0))
						bodyColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(bodyColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 0.0, 1.0, 0.5, 1.0))
					Case 4
						bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 0.0, 1.0, 0.800000011920929, 1.0))
						bodyColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(bodyColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 0.0, 1.0, 0.5, 1.0))
					' Modes 5 and 6 only zero the first component and keep the rest of the host
					' color.
					Case 5
						bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 0.0F
					Case 6
						bodyColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = 0.0F
				End Select
				Me.m_Data.Colors(index) = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(bodyColor, 1.0F)
			Else
				' Modes 0 and 1 (and anything below 2) start from the particle's own color: real
				' for 0, vivid otherwise. The same choice is made by
				' PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF.
				If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB = 0 Then
					Me.m_Data.Colors(index) = Me.m_Data.RealColors(index)
				Else
					Me.m_Data.Colors(index) = Me.m_Data.VividColors(index)
				End If
				Dim fadedColor As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(Me.m_Data.Colors(index))
				' Both components are driven by the life fraction over 0 to 1. The first is passed
				' end values of its current value and 0, and the second its current value and 1,
				' so the result shifts as the particle ages.
				fadedColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Me.GetLifeFraction(index), 0.0, 1.0, fadedColor.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, 0.0))
				fadedColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(Me.GetLifeFraction(index), 0.0, 1.0, fadedColor.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, 1.0))
				Me.m_Data.Colors(index) = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(fadedColor, 1.0F)
			End If
			If Me.m_Data.IsTimed Then
				' Timed particles fade out linearly between birth and death. With birth 0, death
				' 10 and now 4, alpha is 1 − 4/10 = 0.6. Untimed particles stay fully opaque.
				alpha = CSng(1.0 - (DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - Me.m_Data.BirthTimes(index)) / (Me.m_Data.DeathTimes(index) - Me.m_Data.BirthTimes(index)))
				' Once past its death time, the slot is hidden and marked dead, so the update
				' loops skip it. The emitter can later reuse it, because it looks for disabled
				' slots. DeathTimes is reset to the current clock.
				If alpha < 0.0F Then
					alpha = 0.0F
					Me.m_Mesh.EnableMiniMesh(index, False)
					Me.m_Data.Alive(index) = False
					Me.m_Data.DeathTimes(index) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
				End If
			Else
				alpha = 1.0F
			End If
			' Pushes the working RGB plus the computed alpha into mesh slot index. This is the
			' only place a particle's color reaches the mesh.
			Me.m_Mesh.SetColor(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.RGBA(Me.m_Data.Colors(index).r, Me.m_Data.Colors(index).g, Me.m_Data.Colors(index).b, alpha), index)
		End Sub

		Public Sub OIHJFEIKCKILCHMONHBLGLHFNGMAPPCFNJNC()
			' A VB Static local in an instance method is kept per instance and starts at 0. So a
			' first call while the mode is 0 does not trigger a recolor.
			Static lastColorMode As Integer
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1160) Then
				Return
			End If
			If Not Me.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() Then
				Return
			End If
			' If the host body fails this check, the whole effect is cleared instead of being
			' updated.
			If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(Me.m_Data.HostBody) Then
				Me.IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
				Return
			End If
			If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB <> lastColorMode Then
				lastColorMode = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB
				' Recolors every slot up to Count, alive or not. A timed slot that is already past
				' death passes through the death branch of UpdateColor again.
				For i As Integer = 0 To Me.m_Data.Count - 1
					Me.UpdateColor(i)
				Next
			End If
			' Transforms are refreshed on every call, but only for live slots.
			For j As Integer = 0 To Me.m_Data.Count - 1
				If Me.m_Data.Alive(j) Then
					Me.UpdateTransform(j)
				End If
			Next
		End Sub

		Private Sub UpdateTransform(ByVal index As Integer)
			' When the guard call with 1164 returns True, the slot keeps its previous matrix.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1164) Then
				Return
			End If
			Dim rotation As TV_3DMATRIX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DHBGGOMJOGBCACANFOBBALKPHAMAANKDGKCI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me.m_Data.HostBody).HJFENHBMCPBPFPNCLBEOBNDPIGCHIOGFHKCF()).GetRotationMatrix()
			Dim result As TV_3DMATRIX
			Dim offset As VectorMath.DVector3
			Dim worldMatrix As TV_3DMATRIX
			Dim translation As TV_3DMATRIX
			Dim facing As TV_3DMATRIX
			Dim scaling As TV_3DMATRIX
			' Combines the particle's local matrix with the host body's current rotation. The
			' translation row m41 to m43 of the product is the offset from the host.
			DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(worldMatrix, Me.m_Data.LocalMatrix, rotation)
			offset.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = worldMatrix.m41
			offset.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = worldMatrix.m42
			offset.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = worldMatrix.m43
			' World position is the host position plus the rotated offset. The offset is scaled by
			' the host's JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK value; the trailing *1.0 leaves it
			' unchanged.
			Me.m_Data.Positions(index) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me.m_Data.HostBody).Position + offset.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me.m_Data.HostBody).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK) * 1.0
			Dim position As TV_3DVECTOR
			Dim size As Single
			' Builds an orientation from the +Z axis and the result of
			' HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA on the offset, so the billboard faces along
			' that direction.
			facing = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DPNFLOPGJMBDPKCNIECNBDJIAIGJDIGDHBPI(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(0.0F, 0.0F, 1.0F), offset.HIOMHJCKONDLGMPKDOLCGCNKHIIPHPFKJFKA())
			position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.JFGGIHEPPKJAGFIFNCMMDGBEKPBAILJBFNKJ(Me.m_Data.Positions(index)))
			size = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me.m_Data.Sizes(index))
			DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixTranslation(translation, position.x, position.y, position.z)
			DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixScaling(scaling, size, size, size)
			' With TrueVision3D's row-vector matrices, facing × scaling × translation applies
			' facing first, then uniform size, then moves the slot to its position.
			DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(result, scaling, translation)
			DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixMultiply(result, facing, result)
			Me.m_Mesh.SetMatrix(result, index)
		End Sub

		Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
			' Per-frame update. The order is: guard, Active check, expiry, host check, emission,
			' then per-slot transform and color.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1168) Then
				Return
			End If
			If Not Me.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() Then
				Return
			End If
			' A timed effect ends only after emission has stopped and the clock has passed
			' EndTime. The emitter sets EndTime when its source body goes away.
			If Me.m_Data.IsTimed And (Not Me.m_Data.IsEmitting) And Me.m_Data.EndTime < DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() Then
				Me.IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
				Return
			End If
			If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(Me.m_Data.HostBody) Then
				Me.IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
				Return
			End If
			' A positive interval means continuous emission. The emitter sets it to 0 to turn
			' itself off.
			If Me.m_Data.EmitInterval > 0.0 Then
				Me.FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL()
			End If
			For i As Integer = 0 To Me.m_Data.Count - 1
				If Me.m_Data.Alive(i) Then
					Me.UpdateTransform(i)
					Me.UpdateColor(i)
				End If
			Next
		End Sub

		Public Function PNDDPLECBMFKJIFEHENNGFEANBFNPMLMHLGE(ByVal matrix As TV_3DMATRIX) As TV_3DVECTOR
			Dim angleX As Single
			Dim angleY As Single
			Dim atanX As Single
			Dim atanY As Single
			Dim angleZ As Single
			' When the guard call with 1172 returns True, this block is skipped and the
			' zero-initialized locals go straight into the conversion steps below.
			If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1172) Then
				' Extracts Euler angles: Y from asin(m13), then X and Z from atan2 of the entries
				' scaled by cos Y.
				angleY = CSng(Math.Asin(matrix.m13))
				Dim cosY As Single = CSng(Math.Cos(angleY))
				' Near cos Y = 0 the divisions would blow up. Below 0.005, X is fixed at 0 and Z
				' is taken from m22 and m21 alone.
				If Math.Abs(cosY) > 0.005 Then
					atanX = matrix.m33 / cosY
					atanY = -matrix.m23 / cosY
					angleX = CSng(Math.Atan2(atanY, atanX))
					atanX = matrix.m11 / cosY
					atanY = -matrix.m12 / cosY
				Else
					angleX = 0.0F
					atanX = matrix.m22
					atanY = matrix.m21
				End If
			End If
			angleZ = CSng(Math.Atan2(atanY, atanX))
			angleX = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(angleX)
			angleY = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(angleY)
			angleZ = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CINDJIAECDGCLLKANBKDOKGKJCCAOONIDBML(angleZ)
			' Negative converted angles are shifted up by 360, so each component ends up
			' non-negative; for example, −30 becomes 330.
			If angleX < 0.0F Then
				angleX += 360.0F
			End If
			If angleY < 0.0F Then
				angleY += 360.0F
			End If
			If angleZ < 0.0F Then
				angleZ += 360.0F
			End If
			Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(angleX, angleY, angleZ)
		End Function

		Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
			' Draws every enabled slot of the mini mesh in a single call.
			Me.m_Mesh.Render()
		End Sub

		Private Sub Initialize(ByVal particleCount As Integer)
			' All setup happens only when the guard call with 1176 returns True; otherwise nothing
			' is allocated.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1176) Then
				Me.JEOAMBBPCGAPAMMPBIBAEGMMGJAOKADGKHKE(True)
				Me.m_Data.Count = particleCount
				' VB array bounds are upper bounds, so each array gets Count+1 elements. All loops
				' stop at Count−1, which leaves the last element unused.
				Me.m_Data.Velocities = New VectorMath.DVector3(Me.m_Data.Count) {}
				Me.m_Data.Positions = New VectorMath.DVector3(Me.m_Data.Count) {}
				Me.m_Data.DeathTimes = New Double(Me.m_Data.Count) {}
				Me.m_Data.BirthTimes = New Double(Me.m_Data.Count) {}
				Me.m_Data.Colors = New TV_COLOR(Me.m_Data.Count) {}
				Me.m_Data.VividColors = New TV_COLOR(Me.m_Data.Count) {}
				Me.m_Data.RealColors = New TV_COLOR(Me.m_Data.Count) {}
				Me.m_Data.Sizes = New Double(Me.m_Data.Count) {}
				Me.m_Data.Alive = New Boolean(Me.m_Data.Count) {}
				Me.m_Data.Strengths = New Integer(Me.m_Data.Count) {}
				For i As Integer = 0 To Me.m_Data.Count - 1
					Me.m_Data.Strengths(i) = 100
				Next
				Dim candidates As Integer() = New Integer(3) {}
				Dim found As Boolean = False
				Dim lastIndex As Integer = -1
				For i As Integer = 0 To candidates.GetUpperBound(0)
					If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(candidates(i)) Then
						found = False
						For j As Integer = 0 To lastIndex
							If Me.m_Data.BodyIndices(j) = candidates(i) Then
								found = True
							End If
						Next
						If Not found Then
							lastIndex = lastIndex + 1
							ReDim Preserve Me.m_Data.BodyIndices(lastIndex)
							Me.m_Data.BodyIndices(lastIndex) = candidates(i)
						End If
					End If
				Next
				' BodyIndices is rebuilt from scratch here. It holds the indices from 1 up to the
				' count function's result that pass the body check, in ascending order. If none
				' pass, it keeps its full preallocated length of zeros.
				Me.m_Data.BodyIndices = New Integer(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM() - 1) {}
				Dim bodyCount As Integer = -1
				For k As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
					If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(k) Then
						bodyCount = bodyCount + 1
						ReDim Preserve Me.m_Data.BodyIndices(bodyCount)
						Me.m_Data.BodyIndices(bodyCount) = k
					End If
				Next
				' One mesh slot per particle. The slots are 1×1 free-rotating billboards, and size
				' comes later from each slot's matrix or scale.
				Me.m_Mesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMiniMesh(Me.m_Data.Count)
				Me.m_Mesh.CreateBillboard(1.0F, 1.0F, True)
				Me.m_Mesh.SetRotationMode(CONST_TV_BILLBOARDTYPE.TV_BILLBOARD_FREEROTATION)
				' The texture name comes from a lookup keyed by 94630 rather than a literal.
				Me.m_Mesh.SetTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(94630)))
				Me.m_Mesh.SetAlphaSort(True)
				Me.m_Mesh.SetBlendingMode(CONST_TV_BLENDINGMODE.TV_BLEND_ALPHA)
				Me.m_Mesh.SetAlphaTest(False, 128, False)
				Me.m_Mesh.SetClamping(False)
				' Color mode is turned on so that the per-slot colors set by SetColor take effect
				' together with alpha blending.
				Me.m_Mesh.SetColorMode(True)
				' Both flags start False, so callers that want a timed or emitting effect must set
				' them after Initialize.
				Me.m_Data.IsTimed = False
				Me.m_Data.IsEmitting = False
			End If
		End Sub

		Public Function PPNIGAIGFBAFOFKFJJBBBHMIMDBMJLONJNLD(ByVal total As Integer, ByVal index As Integer, ByVal flag As Boolean) As VectorMath.DVector3
			Dim side As Integer
			Dim row As Double
			Dim rowPosition As Double
			Dim column As Double
			If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1180) Then
				' Lays index out on a square grid of side round(√total). With total 16 and index
				' 6: side is 4, row is 1 and column is 2. Mapping 0 to 3 onto −1 to 1 gives (−1/3,
				' 0, 1/3).
				side = CInt(Math.Sqrt(CDbl(total)))
				row = Int(CDbl(index) / CDbl(side))
				' The fractional part of index/side times side equals index mod side, computed in
				' floating point.
				column = ((CDbl(index) / CDbl(side)) Mod 1.0) * side
				rowPosition = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(row, 0.0, side - 1, -1.0, 1.0)
			End If
			Dim columnPosition As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(column, 0.0, side - 1, -1.0, 1.0)
			Dim result As VectorMath.DVector3 = New VectorMath.DVector3(rowPosition, 0.0, columnPosition)
			Return result
		End Function

		Public Function PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(ByVal index As Integer) As TV_COLOR
			' Mode 0 selects the realistic color; any other mode selects the vivid one.
			If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.EJMFIFDDNPFAOAIFJCIBLICGAJDOKFLBIFFB = 0 Then
				Return Me.m_Data.RealColors(index)
			End If
			Return Me.m_Data.VividColors(index)
		End Function

		Public Sub FHBOCNPIECNKFEDCAOCMBNMFANEPOPBHHMBL()
			' Emits only when the guard call with 1184 is True and more than one interval has
			' passed. With interval 2 and last emit at 10, a clock of 12.5 emits and 11.5 does
			' not.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1184) AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() - Me.m_Data.EmitInterval > Me.m_Data.LastEmitTime Then
				Me.m_Data.LastEmitTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
				' When the source body fails the check, emission stops for good. Interval 0 stops
				' HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL from calling back, and EndTime lets a timed
				' effect expire one million clock units later.
				If Not DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(Me.m_Data.SourceBody) Then
					Me.m_Data.IsEmitting = False
					Me.m_Data.EmitInterval = 0.0
					Me.m_Data.EndTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + 1000000.0
					Return
				End If
				Dim position As TV_3DVECTOR
				Dim scale As Single
				For i As Integer = 0 To Me.m_Data.Count - 1
					' Only disabled slots are reused. Exit For below limits emission to one
					' particle per call, and a full mesh emits nothing.
					If Not Me.m_Mesh.IsMiniMeshEnabled(i) Then
						Me.m_Mesh.EnableMiniMesh(i, True)
						Me.m_Data.BirthTimes(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
						' Rnd() returns at least 0 and less than 1, so lifetime falls between
						' 400000 and just under 1000000 clock units.
						Me.m_Data.DeathTimes(i) = Me.m_Data.BirthTimes(i) + 100000.0F * (Rnd() * 6.0F + 4.0F)
						Me.m_Data.VividColors(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me.m_Data.SourceBody).ColorVivid
						Me.m_Data.RealColors(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(Me.m_Data.SourceBody).ColorReal
						' Sizes fall between 2 and 3.
						Me.m_Data.Sizes(i) = (Rnd() * 0.5 + 1.0) * 2.0
						Me.m_Data.Colors(i) = Me.PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(i)
						Me.m_Data.Alive(i) = True
						' The slot's stored position is reused as-is; it is not recomputed for the
						' new particle.
						position = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me.m_Data.Positions(i))
						' Scale is the result of the distance-style call with factor 30,
						' multiplied by the slot's size.
						scale = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(position, 30.0F) * Me.m_Data.Sizes(i))
						Me.m_Mesh.SetScale(scale, scale, scale, i)
						Me.UpdateColor(i)
						Me.m_Mesh.SetPosition(position.x, position.y, position.z, i)
						Exit For
					End If
				Next
			End If
		End Sub

		Public Function LAONDNIPAEAAEFCIHCDDJFFCPKCFPJGCMEFM(ByVal textureName As String, ByVal value As Single, ByVal minimum As Single, ByVal maximum As Single) As TV_COLOR
			Dim pixel As Integer
			Dim texture As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.GetTex(textureName)
			Dim info As TV_TEXTURE = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetTextureInfo(texture)
			' Samples row 0 at x = (value − min)/(max − min) × width. Only the high end is
			' clamped, to width−1. With width 256, min 0, max 10 and value 5, x is 128.
			pixel = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.GetPixel(texture, Math.Min(CInt((value - minimum) / (maximum - minimum) * info.Width), info.Width - 1), 0)
			Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFFHFFIOELNALEBNOGEAFGODNOGLPFHOKFBJ.DecodeRGBA(pixel)
		End Function

		Public Sub MKHEBHHAGPHAGJGCNMKNOENJJGJNDHMPIBBK(ByVal position As VectorMath.DVector3, ByVal velocity As VectorMath.DVector3, ByVal strength As Single, ByVal hostIndex As Integer, ByVal otherIndex As Integer, ByVal duration As Double)
			' When the guard call with 1188 returns True, nothing is created.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1188) Then
				Return
			End If
			' This creates exactly one slot, so the loop below runs once, for index 0.
			Me.Initialize(1)
			Me.m_Data.IsTimed = True
			' EndTime is set far ahead, so the effect lasts until its particle dies or the host
			' check fails. The emitter is left off, since Initialize cleared IsEmitting.
			Me.m_Data.EndTime = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN() + 100000000.0
			Dim impact As Double
			Dim particlePosition As TV_3DVECTOR
			Dim scale As Single
			For i As Integer = 0 To Me.m_Data.Count - 1
				Me.m_Mesh.EnableMiniMesh(i, True)
				Me.m_Data.BirthTimes(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()
				' Lifetime falls between 4e7 and just under 1e8 clock units, longer than the
				' emitter's particles.
				Me.m_Data.DeathTimes(i) = Me.m_Data.BirthTimes(i) + 10000000.0F * (Rnd() * 6.0F + 4.0F)
				' i/2.0 = i\2 holds only for even i. Even slots take the host body's colors and
				' odd slots take the other body's; slot 0 is even.
				If i / 2.0 = i \ 2 Then
					Me.m_Data.VividColors(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex).ColorVivid
					Me.m_Data.RealColors(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex).ColorReal
				Else
					Me.m_Data.VividColors(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(otherIndex).ColorVivid
					Me.m_Data.RealColors(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(otherIndex).ColorReal
				End If
				Me.m_Data.Colors(i) = Me.PJGNOCIJHMKEIDCBDDNBJFGNCBLIFMLBEJBF(i)
				impact = DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC.DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.JNGMCFODMMHAIDMNDELDELHDFJIOOFDAKJPJ(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(otherIndex), DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex), velocity.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI())
				' Size is half the impact value, clamped to between the host's value divided by 20
				' and by 1.5. With a host value of 30, the range is 1.5 to 20, so an impact of 50
				' gives 25, which becomes 20.
				Me.m_Data.Sizes(i) = impact * 0.5
				If Me.m_Data.Sizes(i) < DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK / 20.0 Then
					Me.m_Data.Sizes(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK / 20.0
				End If
				If Me.m_Data.Sizes(i) > DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK / 1.5 Then
					Me.m_Data.Sizes(i) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(hostIndex).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK / 1.5
				End If
				Me.m_Data.HostBody = hostIndex
				' LocalMatrix is derived from the host and the impact position. UpdateTransform
				' later multiplies it by the host rotation, which keeps the particle attached to
				' the rotating body.
				Me.m_Data.LocalMatrix = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.ONGLPLEPMIEFFLFLAIAAFIKHOFLJJGJDFMNA.NDIDFCPHJNBBHBAGPNOMENACKCNDKLINBDGN(Me.m_Data.HostBody, position)
				Me.m_Data.Positions(i) = position
				Me.m_Data.Alive(i) = True
				particlePosition = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me.m_Data.Positions(i))
				scale = CSng(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.ACEOLEIPGDEGIBNAOHFGJEOCAJNAKDKEPLKF(particlePosition, 30.0F) * Me.m_Data.Sizes(i))
				' The scale actually applied is this one, derived from Sizes(i) alone.
				scale = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(Me.m_Data.Sizes(i))
				Me.m_Mesh.SetScale(scale, scale, scale, i)
				Me.UpdateColor(i)
				Me.m_Mesh.SetPosition(particlePosition.x, particlePosition.y, particlePosition.z, i)
			Next
		End Sub

		''' <summary>
		''' Per-effect state. Arrays with one entry per slot are sized together in Initialize, and
		''' the remaining fields describe the effect as a whole.
		''' </summary>
		Private Structure ParticleData
			Public Id As Integer
			Public Active As Boolean
			Public Count As Integer
			Public IsTimed As Boolean
			Public IsEmitting As Boolean
			Public EndTime As Double
			Public BodyIndices() As Integer
			Public EmitInterval As Double
			Public LastEmitTime As Double
			Public SourceBody As Integer
			Public Positions() As VectorMath.DVector3
			Public Alive() As Boolean
			Public DeathTimes() As Double
			Public Colors() As TV_COLOR
			Public RealColors() As TV_COLOR
			Public VividColors() As TV_COLOR
			Public Sizes() As Double
			Public Velocities() As VectorMath.DVector3
			Public Strengths() As Integer
			Public BirthTimes() As Double
			Public LocalMatrix As TV_3DMATRIX
			Public HostBody As Integer
		End Structure
	End Class
End Namespace
