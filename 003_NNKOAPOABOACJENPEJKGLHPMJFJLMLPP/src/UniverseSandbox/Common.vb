' Keeps simulation time as a SimulationDate that either counts raw elapsed seconds or, when built
' from a date string, also moves a calendar DateTime forward. Years the DateTime cannot hold are
' carried in yearOffset. Whole years of each advance, and any 4000-year rollbacks, go into
' yearOffset, and GetYear adds them back to the DateTime's year. The constants define a 365.25-day
' year in seconds.
Option Explicit On

Namespace UniverseSandbox
Public Module Common

	Public Const SecondsPerDay As Double = 60 * 60 * 24
	Public Const SecondsPerHour As Double = 60 * 60
	Public Const DaysPerYear As Double = 365.25
	Public Const SecondsPerYear As Double = SecondsPerDay * DaysPerYear
	Public Structure SimulationDate
		Private currentDate As DateTime
		Private yearOffset As Double
		Private extraYears As Double
		Private elapsedSeconds As Double
		Private hasDate As Boolean
		Private previousSeconds As Double

		''' <summary>
		''' Whole 365.25-day years go to yearOffset and only the remainder moves the DateTime, so an
		''' advance of 2.5 years adds 2 to the offset and half a year to the date.
		''' </summary>
		Public Sub AddSeconds(ByVal a As Double)
			previousSeconds = elapsedSeconds
			elapsedSeconds += a
			If hasDate = False Then
				Exit Sub
			End If
			Dim b As Double
			Dim g As Double = Math.Truncate((a / (365.25 * 24 * 60 * 60)))
			b = a Mod (365.25 * 24 * 60 * 60)
			If g = 0 Then
				b = a
			End If
			' 126230400000 seconds is 4000 × SecondsPerYear, so moving the date back by that much
			' while adding 4000 to yearOffset leaves GetYear unchanged and keeps the DateTime far
			' from its upper limit.
			If currentDate.Year > 6000 Then
				currentDate = currentDate.AddSeconds(-126230400000.0#)
				yearOffset += 4000
			End If
			yearOffset += g
			currentDate = currentDate.AddSeconds(b)
		End Sub

		Public Function GetYear() As Double
			Return currentDate.Year + extraYears + yearOffset
		End Function
		Public Function GetMonth() As Integer
			Return currentDate.Month
		End Function
		Public Function GetDay() As Integer
			Return currentDate.Day
		End Function

		Public Sub TestConversion()
			Dim a As DateTime
			Dim b As DateTime = DateTime.Parse("1970-01-01")
			Dim g As System.TimeSpan = a.Subtract(b)
			a = a.AddSeconds(SecondsPerYear)
			Dim o As String = a.ToShortDateString & " " & a.ToLongTimeString()
			a = a
		End Sub

		''' <summary>
		''' A string that is empty, "null", or gives a positive ParseValue is kept as elapsed
		''' seconds with no calendar. For years above 3000, "5000-03-01" is parsed as 2000-03-01
		''' with yearOffset 3000. If parsing fails, the error is logged and hasDate stays False.
		''' </summary>
		Public Sub New(ByVal a As String)
			If a = "" Or a = "null" Or ParseValue(a) > 0 Then
				elapsedSeconds = ParseValue(a)
				hasDate = False
				Exit Sub
			End If
			Dim b As Array
			Try
				yearOffset = 0
				b = a.Split("-"c)
				If b(0) > 3000 Then
					yearOffset = b(0) - 2000
					a = "2000-" & Right(a, a.Length - a.IndexOf("-") - 1)
				End If
				currentDate = Date.Parse(a)

				elapsedSeconds = 0
				hasDate = True
			Catch ex As Exception
				Globals.Log.WriteEntry("SimulationDate.New: Unable to parse date from date string " & a & " (" & ex.Message, False)
			End Try
		End Sub

		Public Function DateTimeString() As String
			Dim a As String()
			If Not hasDate Then
				Return CStr(Me.elapsedSeconds)
			End If
			ReDim a(12)
			a(0) = Format$(Me.GetYear, "0000")
			a(1) = "-"
			a(2) = Format$(Me.GetMonth, "00")
			a(3) = "-"
			a(4) = Format$(Me.GetDay, "00")
			a(5) = " "
			a(6) = Format$(Me.currentDate.Hour, "00")
			a(7) = ":"
			a(8) = Format$(Me.currentDate.Minute, "00")
			a(9) = ":"
			a(10) = Format$(Me.currentDate.Second, "00")
			a(11) = "."
			a(12) = Format$(Me.currentDate.Millisecond, "000")
			Return String.Concat(a)
		End Function

		''' <summary>
		''' Without a calendar, the text comes from FormatTimeSpan using the current and the
		''' previous elapsed seconds.
		''' </summary>
		Public Function DisplayString() As String
			If Not hasDate Then
				Return FormatTimeSpan(elapsedSeconds, previousSeconds)
			End If
			Return String.Concat(New String() {Format$(Me.GetYear, "0000"), "-", Format$(Me.GetMonth, "00"), "-", Format$(Me.GetDay, "00"), Format$(Me.currentDate, " dddd"), Me.AmPm})
		End Function

		Private Function AmPm() As String
			If currentDate.Hour > 11 Then
				Return " pm"
			End If
			Return " am"
		End Function
	End Structure

End Module
End Namespace
