' Times code sections in seconds from Stopwatch ticks. The constructor measures the cost of two
' back-to-back counter reads and starts timing. Finish records the stop tick. Elapsed subtracts
' that measured cost from the tick difference and divides by the tick frequency.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Namespace UniverseSandbox
Public Class Profiler
	' The high-resolution counter through Stopwatch (QueryPerformanceCounter on Windows, a monotonic clock under Mono).
	Public Shared Function QueryPerformanceCounter(ByRef p0 As Long) As Short
		p0 = Stopwatch.GetTimestamp()
		Return 1
	End Function
	Public Shared Function QueryPerformanceFrequency(ByRef p0 As Long) As Short
		p0 = Stopwatch.Frequency
		Return 1
	End Function

	Private startCount As Long
	Private stopCount As Long
	Private frequency As Long
	Private overhead As Long
	Private label As String

	Public Sub New()
		Me.New("")
	End Sub

	Public Sub New(ByVal a As String)
		If QueryPerformanceCounter(startCount) = 0 Then
			Throw New Win32Exception
		End If
		If QueryPerformanceCounter(stopCount) = 0 Then
			Throw New Win32Exception
		End If
		overhead = stopCount - startCount
		Start(a)
	End Sub

	''' <summary>
	''' Setting stopCount to 0 marks the timer as running, which Elapsed and Report both test.
	''' </summary>
	Public Sub Start(Optional ByVal a As String = "")
		label = a
		QueryPerformanceFrequency(frequency)
		stopCount = 0

		If QueryPerformanceCounter(startCount) = 0 Then
			Throw New Win32Exception
		End If
	End Sub

	Public Function Finish() As Double
		If QueryPerformanceCounter(stopCount) = 0 Then
			Throw New Win32Exception
		End If
		Return Elapsed()
	End Function

	''' <summary>
	''' While running, it reads the counter now. For example, 5,000,000 ticks less overhead at a
	''' frequency of 10,000,000 gives about 0.5 seconds.
	''' </summary>
	Public Function Elapsed() As Double
		If stopCount = 0 Then
			Dim a As Long
			If QueryPerformanceCounter(a) = 0 Then
				Throw New Win32Exception
			End If
			Return (a - startCount - overhead) / CDbl(frequency)
		End If
		Return (stopCount - startCount - overhead) / CDbl(frequency)
	End Function

	''' <summary>
	''' Stops a running timer first, so the printed value is fixed at the moment of reporting.
	''' </summary>
	Public Sub Report()
		If stopCount = 0 Then
			Me.Finish()
		End If
		System.Console.WriteLine(label & ": {0}", Elapsed())
	End Sub

End Class
End Namespace
