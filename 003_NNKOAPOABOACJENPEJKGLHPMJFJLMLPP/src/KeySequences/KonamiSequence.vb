' Walks keys passed to HandleKey through a fixed ten-key sequence, with Stage counting how many
' have matched so far, and plays the Konami easter-egg effect on the tenth. Nothing advances
' unless the guard call at the top of HandleKey returns true.
Namespace KeySequences
Public Class KonamiSequence

	Public Stage As Integer = 0

	Public Sub New()
		
	End Sub
	
	Public Sub Reset() ' Reset State 
		Stage = 0
	End Sub

	''' <summary>
	''' A mismatched 200 re-enters at stage 1, so 200, 200, 200 ends at stage 1 and another 200 is
	''' needed before 208.
	''' </summary>
	Sub Restart(ByVal key As Integer)

		If (key = 200) Then
			Stage = 1
		Else
			Stage = 0
		End If

	End Sub

	Sub HandleKey(ByVal key As Integer)
		
		If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1332) ) Then
		
		If (key = 0) Then
			Exit Sub
		End If
		
		Select Case Stage
			Case 0
				If (key = 200 Or key = 200) Then
					Stage = 1

				Else
					Stage = 0
				End If
			Case 1
				If (key = 200 Or key = 200) Then
					Stage = 2

				Else
					Call Restart(key)
				End If
			Case 2
				If (key = 208 Or key = 208) Then
					Stage = 3
				Else
					Call Restart(key)
				End If
			Case 3
				If (key = 208 Or key = 208) Then
					Stage = 4
				Else
					Call Restart(key)
				End If
			Case 4
				If (key = 203 Or key = 203) Then
					Stage = 5
				Else
					Call Restart(key)
				End If
			Case 5
				If (key = 205 Or key = 205) Then
					Stage = 6
				Else
					Call Restart(key)
				End If
				
			Case 6
				If (key = 203 Or key = 203) Then
					Stage = 7
				Else
					Call Restart(key)
				End If
			Case 7
				If (key = 205 Or key = 205) Then
					Stage = 8
				Else
					Call Restart(key)
				End If
			Case 8
				If (key = 48) Then
					Stage = 9
				Else
					Call Restart(key)
				End If
			Case 9
				If (key = 30) Then
					Rendering.EasterEggEffects.Play(EffectTypes.EasterEggKind.Konami, EffectTypes.PlayMode.Normal)
					Stage = 0
				Else
					' A wrong last key resets straight to 0 without Restart.
					Stage = 0
				End If
				
		End Select
		
		End If
		
	End Sub

End Class
End Namespace
