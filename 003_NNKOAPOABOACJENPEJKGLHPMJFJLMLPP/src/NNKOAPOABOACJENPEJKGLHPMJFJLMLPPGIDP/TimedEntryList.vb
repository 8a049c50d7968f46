' Stores text under unique times and, on each call, returns the entries passed since the previous
' call; ResetPosition makes entries above -1 due again.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class TimedEntryList
	Public Entries As Generic.SortedDictionary(Of Single, String)
	Private lastTime As Single
	Public Sub New()
		Entries = New Generic.SortedDictionary(Of Single, String)
		lastTime = -1
	End Sub
	Public Sub AddEntry(time As Single, text As String)
		While Entries.ContainsKey(time)
			Dim nextTime As Single = CSng(time + 0.0001) 'TINY INCREMENT IF ALREADY USED
			' When adding 0.0001 cannot change a large time, stepping the bit pattern moves to the
			' next larger Single.
			If nextTime = time Then nextTime = BitConverter.ToSingle(BitConverter.GetBytes(BitConverter.ToInt32(BitConverter.GetBytes(time), 0) + If(time >= 0, 1, -1)), 0)
			time = nextTime
		End While
		Entries.Add(time, text)
	End Sub
	Public Sub ResetPosition()
		lastTime = -1
	End Sub
	Public Sub ClearEntries()
		Entries.Clear()
	End Sub
	Public Function GetDueEntries(time As Single) As String()
		Dim result(-1) As String
		For Each pair As Generic.KeyValuePair(Of Single, String) In Entries
			' This amounts to lastTime < key <= time; with lastTime 2 and time 5, keys 3 and 5
			' qualify, 2 does not.
			If time >= pair.Key And pair.Key > time - (time - lastTime) Then
				ReDim Preserve result(result.GetUpperBound(0) + 1)
				result(result.GetUpperBound(0)) = pair.Value
			End If
		Next
		lastTime = time
		Return result
	End Function
End Class
End Namespace
