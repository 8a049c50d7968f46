' Tracks which cursor shape the GUI wants, applies it to the Windows Forms cursor and can draw a
' matching texture at the pointer. Hover state flows through UpdateFromHoverState into SetTo,
' which picks a cursor from the CursorSet and stores that cursor's Tag as the texture id.
' Initialize must run after construction so the set is loaded before SetTo uses it, and textures
' are created lazily on the first TextureId read. A saved cursor lets callers return to an earlier
' shape. UpdateVisibility decides pointer visibility and whether the system cursor is hidden.
Namespace SControls
	Partial Public Class CustomCursor
		Private cursors As CursorSet
		Public CurrentCursor As CursorType
		Private savedCursor As CursorType
		''' <summary>
		''' Holds the Tag of the cursor SetTo last assigned, as converted by CInt; TextureId returns
		''' it.
		''' </summary>
		Private cursorTextureId As Integer
		Private texturesCreated As Boolean
		Private drawCursorTexture As Boolean
		''' <summary>
		''' Mirrors the last ShowWinCursor call made through HideWindowsCursor or ShowWindowsCursor,
		''' so repeated calls do nothing.
		''' </summary>
		Private winCursorHidden As Boolean
		Private cursorVisible As Boolean
		''' <summary>
		''' Set once the default cursor is applied while the pointer is outside a windowed display;
		''' cleared on re-entry so the custom cursor gets reapplied.
		''' </summary>
		Private defaultCursorShown As Boolean

		Public Sub New()
			MyBase.New()
			Startup.Runtime.Initialize()
			cursors = New CursorSet()
		End Sub

		Public ReadOnly Property HotSpot() As System.Drawing.Point
			Get
				' Reads the hot spot of whatever system cursor is current, normally the one SetTo
				' last assigned.
				Return System.Windows.Forms.Cursor.Current.HotSpot
			End Get
		End Property

		Public Sub Draw()
			If cursorVisible = True Then
				Dim spot As System.Drawing.Point = HotSpot
				' Draws a 32 by 32 quad offset by the hot spot; pointer (100, 50) with hot spot
				' (4, 2) spans (96, 48) to (127, 79). The texture id comes from
				' Globals.Gui.CustomCursor, not necessarily this instance.
				Globals.Screen2D.Draw_Texture(Globals.Gui.CustomCursor.TextureId, Globals.Input.Pointer.Position.x - spot.X, _
					Globals.Input.Pointer.Position.y - spot.Y, Globals.Input.Pointer.Position.x + 31 _
					 - spot.X, Globals.Input.Pointer.Position.y + 31 - spot.Y)
			End If
		End Sub

		Public ReadOnly Property TextureId() As Integer
			Get
				' The first read creates the textures once; later reads only return the id SetTo
				' recorded.
				If texturesCreated = False Then
					cursors.CreateTextures()
					texturesCreated = True
				End If
				Return cursorTextureId
			End Get
		End Property

		Public Sub Initialize()
			' Normal is set before loading so SetTo(Current), which keeps CurrentCursor, has a
			' shape to apply; the saved cursor then matches it.
			CurrentCursor = CursorType.Normal
			cursors.Load()
			SetTo(CursorType.Current)
			savedCursor = CurrentCursor
		End Sub

		Public Property DrawTexture() As Boolean
			Get
				Return drawCursorTexture
			End Get
			Set(ByVal value As Boolean)
				If Not drawCursorTexture = value Then
					drawCursorTexture = value
				End If
			End Set
		End Property

		Public Sub SaveCursor()
			savedCursor = CurrentCursor
		End Sub

		Public Sub ResetCursor()
			' Clears any saved shape so the restore always lands on Normal.
			savedCursor = CursorType.Normal
			RestoreCursor()
		End Sub

		Public Sub RestoreCursor()
			CurrentCursor = savedCursor
			SetTo(CurrentCursor)
		End Sub

		Public Sub UpdateFromHoverState()
			' Hover states not listed here leave CurrentCursor unchanged, yet it is still saved
			' below.
			Select Case Globals.Gui.HoverState
				Case GuiManager.HoverState.None
					SetTo(CursorType.Normal)
				Case GuiManager.HoverState.Busy
					SetTo(CursorType.Wait)
				Case GuiManager.HoverState.Text
					' Text hover gets a text cursor only when the focused editor is editable;
					' Select mode chooses TextSelect, any other mode TextEdit.
					If Globals.Gui.Desktop.Focus.Editor.IsEditable = True Then
						If Globals.AppState.Tools.Mode = Globals.EditMode.Select Then
							SetTo(CursorType.TextSelect)
						Else
							SetTo(CursorType.TextEdit)
						End If
					Else
						SetTo(CursorType.Normal)
					End If
				Case GuiManager.HoverState.ResizeNESW
					SetTo(CursorType.ResizeNESW)
				Case GuiManager.HoverState.ResizeVertical
					SetTo(CursorType.ResizeVertical)
				Case GuiManager.HoverState.ResizeNWSE
					SetTo(CursorType.ResizeNWSE)
			End Select
			' Saving after every update makes RestoreCursor return to the latest hover-derived
			' shape.
			SaveCursor()
		End Sub

		Public Sub Prepare()

		End Sub

		Public Sub SetTo(Optional ByVal cursorType As CursorType = CursorType.Current)
			' With feature 2740 disabled, SetTo changes nothing. Passing Current reapplies
			' CurrentCursor without replacing it.
			If Features.Current.IsEnabled(2740) = True Then
				If cursorType <> CursorType.Current Then
					CurrentCursor = cursorType
				End If
				' Before the app is ready, a loaded set overrides the request with Loading;
				' otherwise the stock wait cursor is shown and nothing else is applied.
				If Globals.AppState.IsReady = False Then
					If cursors.IsLoaded = True Then
						CurrentCursor = CursorType.Loading
					Else
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						Return
					End If
				End If

				' A windowed display with the pointer outside gets the default cursor, applied
				' only once until the pointer returns.
				If Globals.Display.IsFullScreen = False And Globals.Gui.CustomCursor.IsInsideDisplay = False Then

					If Not defaultCursorShown Then
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						defaultCursorShown = True
					End If
				Else
					'use if just to force switching custom cursor back to default if needed
					defaultCursorShown = False
					' Each case assigns only when the cursor differs, and refreshes the texture id
					' from that cursor's Tag. A value without a case leaves both untouched.
					Select Case CurrentCursor
						Case CursorType.Normal
							If Not System.Windows.Forms.Cursor.Current = cursors.Normal Then
								System.Windows.Forms.Cursor.Current = cursors.Normal
								cursorTextureId = CInt(cursors.Normal.Tag)

							End If
						Case CursorType.Loading
							If Not System.Windows.Forms.Cursor.Current = cursors.Loading Then
								System.Windows.Forms.Cursor.Current = cursors.Loading
								cursorTextureId = CInt(cursors.Loading.Tag)

							End If
						Case CursorType.ResizeHorizontal
							If Not System.Windows.Forms.Cursor.Current = cursors.ResizeHorizontal Then
								System.Windows.Forms.Cursor.Current = cursors.ResizeHorizontal
								cursorTextureId = CInt(cursors.ResizeHorizontal.Tag)

							End If
						Case CursorType.ResizeVertical
							If Not System.Windows.Forms.Cursor.Current = cursors.ResizeVertical Then
								System.Windows.Forms.Cursor.Current = cursors.ResizeVertical
								cursorTextureId = CInt(cursors.ResizeVertical.Tag)

							End If
						Case CursorType.Wait
							If Not System.Windows.Forms.Cursor.Current = cursors.Wait Then
								System.Windows.Forms.Cursor.Current = cursors.Wait
								cursorTextureId = CInt(cursors.Wait.Tag)

							End If
						Case CursorType.ResizeNESW
							If Not System.Windows.Forms.Cursor.Current = cursors.ResizeNESW Then
								System.Windows.Forms.Cursor.Current = cursors.ResizeNESW
								cursorTextureId = CInt(cursors.ResizeNESW.Tag)

							End If
						Case CursorType.ResizeNWSE
							If Not System.Windows.Forms.Cursor.Current = cursors.ResizeNWSE Then
								System.Windows.Forms.Cursor.Current = cursors.ResizeNWSE
								cursorTextureId = CInt(cursors.ResizeNWSE.Tag)

							End If
						Case CursorType.CornerSE
							If Not System.Windows.Forms.Cursor.Current = cursors.CornerSE Then
								System.Windows.Forms.Cursor.Current = cursors.CornerSE
								cursorTextureId = CInt(cursors.CornerSE.Tag)

							End If
						Case CursorType.CornerNE
							If Not System.Windows.Forms.Cursor.Current = cursors.CornerNE Then
								System.Windows.Forms.Cursor.Current = cursors.CornerNE
								cursorTextureId = CInt(cursors.CornerNE.Tag)

							End If
						Case CursorType.TextEdit
							If Not System.Windows.Forms.Cursor.Current = cursors.TextEdit Then
								System.Windows.Forms.Cursor.Current = cursors.TextEdit
								cursorTextureId = CInt(cursors.TextEdit.Tag)

							End If
						Case CursorType.TextSelect
							If Not System.Windows.Forms.Cursor.Current = cursors.TextSelect Then
								System.Windows.Forms.Cursor.Current = cursors.TextSelect
								cursorTextureId = CInt(cursors.TextSelect.Tag)
							End If
					End Select
				End If


			End If
		End Sub

		Public Sub Finish()

		End Sub

		''' <summary>
		''' Visible picks the stock cursor for the view mode; ForceToNormal, checked afterwards,
		''' overrides it.
		''' </summary>
		Public Sub SetTo(ByVal Visible As Boolean, ByVal ForceToNormal As Boolean)
			If Visible = True Then
				Select Case Globals.AppState.ViewMode
					Case ViewState.Mode.Normal
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Case ViewState.Mode.Placement
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Cross
				End Select
			End If
			' ForceToNormal overrides the Visible choice with the normal cursor and shows the system
			' cursor. View modes not listed leave the cursor as it was.
			If ForceToNormal = True Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Globals.Engine.ShowWinCursor(True)
			End If
		End Sub

		Public Sub UpdateVisibility()
			' When maximized, fullscreen or not over a control, the pointer hides after more than
			' 3.5 idle seconds; 4.0 hides it, 3.5 keeps it.
			If Globals.MainForm.WindowState = System.Windows.Forms.FormWindowState.Maximized Or Globals.Display.IsFullScreen = True Or Globals.Gui.IsMouseOverControl = False Then
				If Globals.Input.IdleSeconds > 3.5 Then
					cursorVisible = False
				Else
					cursorVisible = True
				End If
			Else
				cursorVisible = True
			End If

			' Texture drawing always hides the system cursor; otherwise it is shown only when
			' visible, and left as is when hidden.
			If drawCursorTexture Then
				HideWindowsCursor()
			ElseIf cursorVisible Then
				ShowWindowsCursor()
			End If
		End Sub

		Public Sub HideWindowsCursor()
			If winCursorHidden = False Then
				winCursorHidden = True
				Globals.Engine.ShowWinCursor(False)
			End If
		End Sub

		Public Sub ShowWindowsCursor()
			If winCursorHidden = True Then
				winCursorHidden = False
				Globals.Engine.ShowWinCursor(True)
			End If
		End Sub

		''' <summary>
		''' Calls ShowWinCursor regardless of the flag, resynchronising it with the engine.
		''' </summary>
		Public Sub ResetVisibility()
			cursorVisible = True
			winCursorHidden = False
			Globals.Engine.ShowWinCursor(True)
		End Sub

		Public Function IsInsideDisplay() As Boolean
			' Feature 2744 makes every position count as outside, which sends windowed SetTo calls
			' to the default cursor.
			If Features.Current.IsEnabled(2744) = True Then
				Return False
			Else
				' An enabled Wiimote takes precedence over the mouse. Bounds are half-open: with
				' width 800, x of 799 is inside and 800 is outside.
				If Globals.Input.Wiimote.Enabled = True Then
					If Globals.Input.Wiimote.Position.x >= Globals.Display.Width Or Globals.Input.Wiimote.Position.x < 0.0F Then
						Return False
					Else
						If Globals.Input.Wiimote.Position.y >= Globals.Display.Height Or Globals.Input.Wiimote.Position.y < 0.0F Then
							Return False
						End If
					End If
					Return True
				End If

				If Globals.Input.Mouse.Position.x >= Globals.Display.Width Or Globals.Input.Mouse.Position.x < 0.0F Then
					Return False
				Else
					If Globals.Input.Mouse.Position.y >= Globals.Display.Height Or Globals.Input.Mouse.Position.y < 0.0F Then
						Return False
					End If
				End If
			End If

			Return True
		End Function
	End Class
End Namespace
