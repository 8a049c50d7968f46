' Tracks keys passed to HandleKey one at a time and plays the FortyTwo easter-egg effect when key
' 5 is followed directly by key 3; Stage keeps progress between calls.
Namespace KeySequences
Public Class FortyTwoSequence

	Public Stage As Integer = 0

	Public Sub New()
	End Sub

	Public Sub Reset() ' Reset State
		Stage = 0
	End Sub

	Sub Restart(ByVal key As Integer)


		If (key = 5) Then
			Stage = 1
		Else
			Stage = 0
		End If

	End Sub

	Sub HandleKey(ByVal key As Integer)

		If (key = 0) Then
			Exit Sub
		End If

		Select Case Stage
			Case 0
				If (key = 5) Then
					Stage = 1
				Else
					Stage = 0
				End If

			Case 1
				If (key = 3) Then
					Rendering.EasterEggEffects.Play(EffectTypes.EasterEggKind.FortyTwo, EffectTypes.PlayMode.Normal)
					Stage = 0
				Else
					' A wrong key that is itself 5 restarts at stage 1, so 5, 5, 3 still fires.
					Restart(key)
				End If
		End Select

	End Sub

End Class
End Namespace
