' Holds two groups of screen objects and builds procedural meshes. GameScreens keeps three screens
' and an ActiveScreen value; ZoomScreens keeps two screens and a DefaultActive flag. Both expect
' New, then Load, then Setup. After that, CheckActivation picks which screen is current, and
' UpdateVisibility acts on that choice. The module builds a torus out of one triangle strip per
' ring, and a cylinder side wall as a strip of bottom/top vertex pairs.
Imports System.Runtime.CompilerServices

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class GameScreens

	Public EscapeScreen as NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK
	Public GameUIScreen as NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK
	Public HudScreen as NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK
	''' <summary>
	''' Written only by CheckActivation and read by UpdateVisibility; it holds NONE after a check in
	''' which no screen responded.
	''' </summary>
	Public ActiveScreen as NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH

	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub New()
		MyBase.New()
		' This static call runs before any screen is created, so whatever it sets up is in place
		' before the three constructors run.
		FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
		EscapeScreen = New NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK()
		GameUIScreen = New NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK()
		HudScreen = New NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK()
	End Sub
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub Load() 
		' Each screen receives its own enum member here; UpdateVisibility and CheckActivation rely
		' on the same pairing of field to member.
		EscapeScreen.LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.GAME_ESC)
		GameUIScreen.LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.GAMEUI)
		HudScreen.LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.HUD)
	End Sub
	
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub Setup() 
		' The argument chain is evaluated separately for each screen rather than once and shared.
		EscapeScreen.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
		GameUIScreen.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
		HudScreen.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
	End Sub
	
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub UpdateVisibility()
		' The matching screen gets KFLCJ... and the other two get CGMGN...; with NONE no case
		' matches, so no screen method is called.
		Select Case ActiveScreen
			Case NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.GAME_ESC
				EscapeScreen.KFLCJAPDGPOGMNNCDHHHKMJHBKJMJJDMNFKE()
				GameUIScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
				HudScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
			Case NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.GAMEUI
				EscapeScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
				GameUIScreen.KFLCJAPDGPOGMNNCDHHHKMJHBKJMJJDMNFKE()
				HudScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
			Case NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.HUD
				EscapeScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
				GameUIScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
				HudScreen.KFLCJAPDGPOGMNNCDHHHKMJHBKJMJJDMNFKE()
		End Select
	End Sub
	
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub Refresh(suppressed as Boolean)
		' VB's And does not short-circuit, so EscapeScreen's check runs even when suppressed is
		' True; inside the block suppressed is always False.
		If EscapeScreen.BEJOGBJFNLCPEAMMPFKJEPEADMLOPMFPCEJP() and Not suppressed Then
			EscapeScreen.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(suppressed)
			GameUIScreen.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(suppressed)
			HudScreen.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(suppressed)
		End If
	End Sub
	
	''' <summary>
	''' Screens are queried in priority order Escape, GameUI, Hud, and the first one returning True
	''' wins; later screens are not queried at all.
	''' </summary>
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Function CheckActivation() as Boolean
		If EscapeScreen.KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() then
			ActiveScreen = NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.GAME_ESC
			Return True
		End If
		If GameUIScreen.KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() then
			ActiveScreen = NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.GAMEUI
			Return True
		End If
		If HudScreen.KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() then
			ActiveScreen = NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.HUD
			Return True
		End If
		' The value is reset when nothing responded, so UpdateVisibility will then leave every
		' screen untouched.
		ActiveScreen = NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.NONE
		Return False
	End Function
End Class
Public Class ZoomScreens 
	Public ZoomedScreen as NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK
	Public DefaultScreen as NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK
	''' <summary>
	''' True selects DefaultScreen and False selects ZoomedScreen; CheckActivation sets it and
	''' UpdateVisibility reads it.
	''' </summary>
	Public DefaultActive as Boolean
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub New()
		MyBase.New()
		FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
		ZoomedScreen = New NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK()
		DefaultScreen = New NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK()
	End Sub
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub Load() 
		ZoomedScreen.LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.ZOOMED)
		' DefaultScreen is loaded with the NONE member, not a dedicated one.
		DefaultScreen.LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(NOMAJDABOHCIDKNKFMBHIPEGBAJNEGMBIAOK.MNCAGNMEIGOMJCBANJDBOJAONLAFJDCKAKIH.NONE)
	End Sub
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub Setup() 
		ZoomedScreen.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
		DefaultScreen.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.PCBADGKMGDMAGAIOFPBBBFDOGCGPIFLKKDBF.IDJPLBGEDOIFJEMFAKDHDPACFCEIACLPDJBB())
	End Sub
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub UpdateVisibility() 
		If DefaultActive Then
			DefaultScreen.KFLCJAPDGPOGMNNCDHHHKMJHBKJMJJDMNFKE()
			ZoomedScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
		Else
			DefaultScreen.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
			ZoomedScreen.KFLCJAPDGPOGMNNCDHHHKMJHBKJMJJDMNFKE()
		End If
	End Sub

	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Sub Refresh(suppressed as Boolean)
		' Only ZoomedScreen's check gates the refresh of both screens; as above, And evaluates
		' both operands.
		If ZoomedScreen.BEJOGBJFNLCPEAMMPFKJEPEADMLOPMFPCEJP() and Not suppressed Then
			ZoomedScreen.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(suppressed)
			DefaultScreen.GJBNLBIKMJJMOOFLOIELECBNEPLOKDEJPHNJ(suppressed)
		End If
	End Sub
	
	''' <summary>
	''' Unlike GameScreens, when neither screen responds DefaultActive keeps its previous value
	''' instead of being reset.
	''' </summary>
	<MethodImpl(MethodImplOptions.NoInlining)> _
	Public Function CheckActivation() as Boolean
		If DefaultScreen.KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() then
			DefaultActive = True
			Return True
		End If
		If ZoomedScreen.KEKCIILEOEDOPENJLHEJDEFKKCFBCINLLCMO() then
			DefaultActive = False
			Return True
		End If
		Return False
	End Function
End Class

Public Module DBLGOBOBBMPJEBNMAIEONLKELPLNFECPJBMH 
		''' <summary>
		''' Degenerate input returns silently without touching the mesh. One segment is appended per
		''' ring, all into the same mesh. For example, rings=4 gives ringStep π/2, so ring 1 spans
		''' angles 0 to π/2 and ring 4 spans 3π/2 to 2π, closing the loop.
		''' </summary>
		<MethodImpl(MethodImplOptions.NoInlining)> _
		Public Sub EFEMMLPFHPIDICHDNKIAEJIKHOKPKJNFAFKA(ByRef mesh As MTV3D65.TVMesh, ByVal radius As Double, ByVal tubeRadius As Double, ByVal rings As Integer, ByVal sides As Integer) 
			If mesh Is Nothing Then Return
			If radius <= 0 OrElse tubeRadius <= 0 OrElse rings < 3 OrElse sides < 3 Then Return

			Dim ringStep As Double = (Math.PI*2)/rings
			For ring As Integer = 1 To rings
				BuildTorusSegment(mesh, radius, tubeRadius, ring, ringStep, sides)
			Next

			 ' generateNormals

			mesh.ComputeNormals()
			' Inversion applies to the normals ComputeNormals has just produced, so these two
			' calls must stay in this order.
			mesh.InvertNormals()
		End Sub
		<MethodImpl(MethodImplOptions.NoInlining)> _
		Private Sub BuildTorusSegment(ByRef mesh As MTV3D65.TVMesh, ByVal radius As Double, ByVal tubeRadius As Double, ByVal ring As Integer, ByVal ringStep As Double, ByVal sides As Integer)
			' The segment is built only when this check returns True, whereas AddTubeVertex and
			' BuildCylinder proceed only when their checks return False.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2812) Then
			Dim i As Integer
			
			' initialize technique variables

			Dim sideAngle As Double = 0.0
			Dim sideStep As Double = (Math.PI*2)/sides
			Dim direction As Integer
			Dim texV As Double = 0.0
			Dim texVStep As Double = 1.0/sides

			' With radius 2 and ring 1 of 4, the centres are (2, 0) at angle 0 and about (0, 2) at
			' π/2.
			Dim ringAngle As Double = (ring-1)*ringStep
			Dim x1 As Double = radius*Math.Cos(ringAngle)
			Dim z1 As Double = radius*Math.Sin(ringAngle)

			' this should be the next ring
			Dim nextRingAngle As Double = ringAngle + ringStep
			Dim x2 As Double = radius*Math.Cos(nextRingAngle)
			Dim z2 As Double = radius*Math.Sin(nextRingAngle)

			' check for NULL paramters
			If mesh Is Nothing Then Return

			mesh.SetPrimitiveType(MTV3D65.CONST_TV_PRIMITIVETYPE.TV_TRIANGLESTRIP)

			' Because direction flips each pass, sideAngle advances on every other vertex,
			' repeating angles 0, s, s, 2s. With sides=4 it ends at π.
			direction = -1
			For i = 0 To sides - 1
				AddTubeVertex(mesh, tubeRadius, texV, x1, z1, ringAngle, sideAngle)
				If direction = -1 Then
					sideAngle = sideAngle + sideStep
				End If
				direction = direction * -1
			Next

			' Now build the tube
			For i = 0 To sides
				' Vertices alternate between the current and next ring centre at the same side
				' angle. sides+1 passes bring sideAngle one full turn past its start, so the seam
				' closes.
				AddTubeVertex(mesh, tubeRadius, texV, x1, z1, ringAngle, sideAngle)
				AddTubeVertex(mesh, tubeRadius, texV, x2, z2, nextRingAngle, sideAngle)
				sideAngle = sideAngle + sideStep
				' texV grows by ten times 1/sides per pair; with sides=4 that is 2.5 per step.
				texV = texV + texVStep*10
			Next

			' The closing run restarts at π on the next ring, again advancing on every other
			' vertex.
			sideAngle = Math.PI
			direction = 1
			For i = 0 To sides - 1
				AddTubeVertex(mesh, tubeRadius, texV, x2, z2, nextRingAngle, sideAngle)
				If direction = 1 Then
					sideAngle = sideAngle + sideStep
				End If
				direction = direction * -1
			Next
			End If
		End Sub
		''' <summary>
		''' Places one point on the tube circle around (centerX, centerZ). sideAngle sets both the
		''' radial distance in the ring direction and the height.
		''' </summary>
		<MethodImpl(MethodImplOptions.NoInlining)> _
		Private Sub AddTubeVertex(ByRef mesh As MTV3D65.TVMesh, ByVal tubeRadius As Double, ByVal texV As Double, ByVal centerX As Double, ByVal centerZ As Double, ByVal ringAngle As Double, ByVal sideAngle As Double)
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2816) Then
			Else
			If mesh Is Nothing Then Return
			' With sideAngle 0 the point lies tubeRadius outward along the ring angle at height 0.
			' At π/2 it lies directly above the centre at height tubeRadius.
			Dim ringOffset As Double = tubeRadius*Math.Cos(sideAngle)

			Dim offsetX As Double
			Dim offsetZ As Double
			Dim normal As VectorMath.DVector3
			Dim vertexX As Double
			Dim vertexZ As Double
			Dim height As Double = tubeRadius*Math.Sin(sideAngle)
			offsetX = ringOffset*Math.Cos(ringAngle)
			offsetZ = ringOffset*Math.Sin(ringAngle)

			vertexX = centerX + offsetX
			vertexZ = centerZ + offsetZ
			' The normal starts as the offset from the tube centre: offsetX, offsetZ and height.
			normal.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM = offsetX
			normal.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP = offsetZ
			normal.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK = height

			normal = normal.HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()

			' texV is passed as tu, with tv 0. The normal's height field goes in as ny and the
			' offsetZ field as nz, matching vertex order x, y, z.
			AddMeshVertex(mesh, vertexX, height, vertexZ, 0, texV, 0.0, normal.FALOFEIFPIEKFINEGAPPKCFOLPBABCMHPPJM, normal.NEJOKPGKIBPBFBAKKGOENGPLLHHFFKDHJNPK, normal.EGEEOCIFKNHENBOGKOFPCCNBICLALDJGMOKP, False, 0.0, 0.0)
			End If
		End Sub
		''' <summary>
		''' Reorders arguments into TVMesh.AddVertex's position, normal, two UV pairs, color order.
		''' </summary>
		<MethodImpl(MethodImplOptions.NoInlining)> _
		Private Sub AddMeshVertex(ByRef mesh As MTV3D65.TVMesh, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal color As Integer, ByVal tu As Double, ByVal tv As Double, ByVal nx As Double, ByVal ny As Double, ByVal nz As Double, ByVal flag As Boolean, ByVal tu2 As Double, ByVal tv2 As Double)
			If mesh Is Nothing Then Return
			mesh.AddVertex(x, y, z, nx, ny, nz, tu, tv, tu2, tv2, color)
		End Sub
		''' <summary>
		''' Because mesh is ByRef, the caller's variable is replaced by a newly created mesh
		''' builder. Only the side wall is built, with no end caps.
		''' </summary>
		<MethodImpl(MethodImplOptions.NoInlining)> _
		Public Sub BuildCylinder(ByRef mesh As MTV3D65.TVMesh, ByVal radius As Single, ByVal height As Single, ByVal sides As Integer)
			Dim normal As MTV3D65.TV_3DVECTOR
			' All building happens only when this check returns False.
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2820) Then
			Else
			mesh = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DFHJEAFHPNMAPGFAFHFHENIGNEJFFLAPPJOA.CreateMeshBuilder()
			mesh.SetMeshFormat(160)
			mesh.SetPrimitiveType(MTV3D65.CONST_TV_PRIMITIVETYPE.TV_TRIANGLESTRIP)

			' Initialize variable step amounts for the loop
			Dim angleStep As Single = CSng(Math.PI*2/sides)

			Dim angle As Single = 0.0F

			Dim texVStep As Single = CSng(1.0/sides)
			Dim texV As Single = 0.0F
			' The loop runs sides+1 times, so the last pair repeats the first position at angle 2π
			' with texV 1.0. With sides=4, vertices sit at 0, π/2, π, 3π/2 and 2π, and texV runs
			' 0, 0.25, 0.5, 0.75, 1.0.
			For i As Integer = 0 To sides
				Dim X As Single = radius*CSng(Math.Cos(angle))
				Dim Y As Single = height
				Dim Z As Single = radius*CSng(Math.Sin(angle))
				' The normal is built from (X, 0, Z), so it points radially outward with no
				' vertical part and is shared by both vertices of the pair.
				DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3Normalize(normal, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOADGFIFJBAIPEEMBJOODKFPPLFFLBPFEAPE(X, 0.0F, Z))
				' Each step adds a bottom vertex (y 0, tv 1) and then a top vertex (y height, tv
				' 0), which is the order the strip zigzags in.
				mesh.AddVertex(X, 0.0F, Z, normal.x, normal.y, normal.z, texV, 1.0F)
				mesh.AddVertex(X, Y, Z, normal.x, normal.y, normal.z, texV, 0.0F)
				angle = angle + angleStep
				texV = texV + texVStep
			Next
		End If
		End Sub
End Module
End Namespace
