Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC

	''' <summary>
	''' The Meeus Calendar Conversion Class
	''' </summary>
	Public Class Meeus
		
#Region " Private Global Variables "
#End Region

#Region " Date/Time Functions "

		Public Sub New()
			FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
		End Sub

		''' <summary>
		''' Removes a timezone offset (in hours) from a local date/time
		''' </summary>
		''' <param name="dt">Local date/time</param>
		''' <param name="offset">Timezone offset</param>
		Public Shared Function RemoveOffset(ByVal dt As DateTime, ByVal offset As Integer) As DateTime
			' A positive offset is subtracted and a negative one added back. For example, 14:00 at
			' +2 gives 12:00, and 14:00 at -5 gives 19:00.
			If offset >= 0 Then
				Dim ts As TimeSpan = New TimeSpan(offset, 0, 0)
				Return dt.Subtract(ts)
			End If
			Return dt.AddHours(Math.Abs(offset))
		End Function

		''' <summary>
		''' Adds a timezone offset (in hours) to a date/time
		''' </summary>
		''' <param name="dt">Existing Date/Time to add hours to</param>
		''' <param name="offset">Timezone offset</param>
		Public Shared Function ApplyOffset(ByVal dt As DateTime, ByVal offset As Integer) As DateTime
			' This is the inverse of RemoveOffset. For example, 12:00 at +2 gives 14:00.
			If offset >= 0 Then
				Return dt.AddHours(offset)
			End If
			Dim ts As TimeSpan = New TimeSpan(Math.Abs(offset), 0, 0)
			Return dt.Subtract(ts)
		End Function

		''' <summary>
		''' Adds the time equivalent of a longitude (in degrees) to a date/time
		''' </summary>
		Public Shared Function AddLongitude(ByVal dt As DateTime, ByVal longitude As Double) As DateTime
			Dim positive As Boolean = False
			Dim lonTime As DateTime = DegreesToTime(longitude, positive)
			If positive Then
				' Whole days of the longitude time are dropped through TimeOfDay.
				dt = dt.Add(lonTime.TimeOfDay)
			Else
				dt = dt.Subtract(lonTime.TimeOfDay)
			End If
			Return dt
		End Function

		''' <summary>
		''' Removes the timezone offset and adds the time equivalent of a longitude
		''' </summary>
		Public Shared Function AddLongitudeWithOffset(ByVal dt As DateTime, ByVal longitude As Double, ByVal offset As Integer) As DateTime
			Return AddLongitude(RemoveOffset(dt, offset), longitude)
		End Function

		''' <summary>
		''' Subtracts the time equivalent of a longitude (in degrees) from a date/time
		''' </summary>
		Public Shared Function SubtractLongitude(ByVal dt As DateTime, ByVal longitude As Double) As DateTime
			Dim positive As Boolean = False
			Dim lonTime As DateTime = DegreesToTime(longitude, positive)
			If positive Then
				dt = dt.Subtract(lonTime.TimeOfDay)
			Else
				dt = dt.Add(lonTime.TimeOfDay)
			End If
			Return dt
		End Function

		''' <summary>
		''' Returns the local sidereal time for a universal date/time and a longitude
		''' </summary>
		Public Shared Function LocalSiderealTime(ByVal dt As DateTime, ByVal longitude As Double) As DateTime
			Dim positive As Boolean = False
			Dim result As DateTime
			Dim gst As Double = TimeToHours(GreenwichSiderealTime(dt))
			Dim lst As Double
			' Longitude is converted to hours through the 4-minutes-per-degree rule.
			Dim lonHours As Double = TimeToHours(DegreesToTime(longitude, positive))
			If positive Then
				' An east (non-negative) longitude adds time. For example, GST 10h at longitude
				' -75 gives 10 - 5 = 5h.
				lst = gst + lonHours
			Else
				lst = gst - lonHours
			End If
			' The result is wrapped into the range 0 to 24. An exact 24 stays 24 and becomes
			' midnight of the second calendar day.
			Do While lst > 24
				lst -= 24
			Loop
			Do While lst < 0
				lst += 24
			Loop
			result = HoursToDateTime(lst)
			Return result
		End Function

		''' <summary>
		''' Returns the local sidereal time for a local date/time, a longitude and a timezone offset
		''' </summary>
		Public Shared Function LocalSiderealTimeWithOffset(ByVal dt As DateTime, ByVal longitude As Double, ByVal offset As Integer) As DateTime
			Return LocalSiderealTime(RemoveOffset(dt, offset), longitude)
		End Function

		''' <summary>
		''' Converts a local sidereal time on a given date and longitude to universal time
		''' </summary>
		Public Shared Function LocalSiderealToUniversalTime(ByVal sidereal As DateTime, ByVal dt As DateTime, ByVal longitude As Double) As DateTime
			Dim positive As Boolean = False
			Dim result As DateTime
			Dim lonHours As Double
			Dim hours As Double = TimeToHours(SiderealToUniversalTime(sidereal, dt))
			lonHours = TimeToHours(DegreesToTime(longitude, positive))
			If positive Then
				hours -= lonHours
			Else
				hours += lonHours
			End If
			hours = MathLib.AngleMath.LimitHours(hours)
			' The result carries only a time of day, and its date part is January 1, year 1, not
			' dt's date.
			result = HoursToDateTime(hours)
			Return result
		End Function

		''' <summary>
		''' Converts a Greenwich sidereal time on a given date to universal time
		''' </summary>
		Public Shared Function SiderealToUniversalTime(ByVal sidereal As DateTime, ByVal dt As DateTime) As DateTime
			Dim nextDay As Boolean
			Dim previousDay As Boolean
			Dim result As DateTime
			Dim hours As Double
			Dim jd As Double
			Dim x As Double
			Dim t As Double
			Dim t0 As Double
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(32) Then
			Else
				previousDay = False
				nextDay = False
				' Taking dt.Date with offset 0 gives the Julian day at midnight, which always ends
				' in .5.
				jd = JulianDay(dt.Date, 0)
				' x is days since JD 2451545.0, and t is that span in Julian centuries of 36525
				' days. t0 is the Greenwich sidereal time at 0h UT on dt's date.
				x = jd - 2451545.0
				t = x / 36525
				t0 = 6.697374558 + 2400.051336 * t + 0.000025862 * t * t
				' t0 here is in hours.
				t0 = MathLib.AngleMath.LimitHours(t0)
				hours = TimeToHours(sidereal)
				hours -= t0
				Do While hours > 24
					hours -= 24
					nextDay = True
				Loop
			End If
			Do While hours < 0
				hours += 24
				previousDay = True
			Loop
			' 0.9972695663 converts a sidereal interval to solar hours. For example, 24 sidereal
			' hours becomes about 23.934 UT hours.
			Dim utHours As Double = hours * 0.9972695663
			result = dt.Date
			result = result.AddHours(utHours)
			' The flags move the result off dt's date when the sidereal hour wrapped past 24 or
			' below 0.
			If nextDay Then
				result = result.AddDays(1)
			End If
			If previousDay Then
				Dim oneDay As TimeSpan = New TimeSpan(1, 0, 0, 0, 0)
				result = result.Subtract(oneDay)
			End If
			Return result
		End Function

		''' <summary>
		''' Converts a Greenwich sidereal time on a given date to a time of day,
		''' without converting the sidereal interval to solar time
		''' </summary>
		Public Shared Function ApproximateSiderealToUniversalTime(ByVal sidereal As DateTime, ByVal dt As DateTime) As DateTime
			Dim nextDay As Boolean
			Dim previousDay As Boolean
			Dim result As DateTime
			Dim hours As Double
			Dim jd As Double
			Dim x As Double
			Dim t As Double
			Dim t0 As Double
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(36) Then
			Else
				previousDay = False
				nextDay = False
				jd = JulianDay(dt.Date, 0)
				x = jd - 2451545.0
				t = x / 36525
				t0 = 6.697374558 + 2400.051336 * t + 0.000025862 * t * t
				t0 = MathLib.AngleMath.LimitHours(t0)
				hours = TimeToHours(sidereal)
				hours -= t0
				Do While hours > 24
					hours -= 24
					nextDay = True
				Loop
			End If
			Do While hours < 0
				hours += 24
				previousDay = True
			Loop
			Dim utHours As Double = hours
			result = dt.Date
			result = result.AddHours(utHours)
			If nextDay Then
				result = result.AddDays(1)
			End If
			If previousDay Then
				Dim oneDay As TimeSpan = New TimeSpan(1, 0, 0, 0, 0)
				result = result.Subtract(oneDay)
			End If
			Return result
		End Function

		''' <summary>
		''' Returns the Greenwich sidereal time for a universal date/time
		''' </summary>
		Public Shared Function GreenwichSiderealTime(ByVal dt As DateTime) As DateTime
			Dim result As DateTime
			Dim gst As Double
			Dim jd As Double
			Dim x As Double
			Dim t As Double
			Dim t0 As Double
			Dim hours As Double
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(40) Then
			Else
				jd = JulianDay(dt.Date, 0)
				x = jd - 2451545.0
				t = x / 36525
				t0 = 6.697374558 + 2400.051336 * t + 0.000025862 * t * t
				t0 = MathLib.AngleMath.LimitHours(t0)
				hours = TimeToHours(dt)
			End If
			' 1.002737909 converts solar hours to sidereal hours. For example, 12 UT hours becomes
			' about 12.0329 sidereal hours.
			hours *= 1.002737909
			gst = hours + t0
			' Only values above 24 are reduced.
			Do While gst > 24
				gst -= 24
			Loop
			result = HoursToDateTime(gst)
			Return result
		End Function

		''' <summary>
		''' Returns the Greenwich sidereal time for a local date/time and a timezone offset
		''' </summary>
		Public Shared Function GreenwichSiderealTimeWithOffset(ByVal dt As DateTime, ByVal offset As Integer) As DateTime
			Return GreenwichSiderealTime(RemoveOffset(dt, offset))
		End Function
 		
		''' <summary>
		''' Converts a number of hours to a DateTime value on the first day of the calendar
		''' </summary>
		''' <param name="hours">Hours to convert</param>
		Public Overloads Shared Function HoursToDateTime(ByVal hours As Double) As DateTime
			' New DateTime is January 1, year 1, at 00:00. Negative hours throw
			' ArgumentOutOfRangeException, and 24 or more roll into later days.
			Dim dt As DateTime = New DateTime
			dt = dt.AddHours(hours)
			Return dt
		End Function 
		
		''' <summary>
		''' Returns number of days elapsed since Jan 1 4713 BC 
		''' </summary>
		''' <param name="dt">Date to compute by</param>
		''' <param name="offset">Timezone offset</param>
		Public Overloads Shared Function JulianDay(ByVal dt As DateTime, ByVal offset As Integer) As Double
		
			' Meeus algorithm 7.1, page 61
			
            Dim z As Double
            Dim a As Double
            Dim b As Double
            Dim c As Double
            Dim d As Double 
            Dim e As Double
            Dim Y As Double
            Dim m As Double
            Dim D2 As Double

			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(44) Then
			Else
	            'ADJUST FOR OFFSET
	            dt = RemoveOffset(dt, offset)

	            'GET THE INDIVIDUAL DATE PARTS
	            Y = dt.Year
	            m = dt.Month
	            Dim D1 As Double = dt.Day
	            Dim H As Double = dt.Hour
	            Dim M1 As Double = dt.Minute 
	            Dim S As Double = dt.Second 

	            ' D2 is the day of month plus the fraction of the day. Milliseconds are not
	            ' counted here, unlike in TimeToHours.
	            D2 = D1 + ((H + (M1 / 60) + (S / 60 / 60)) / 24)

	            ' The Gregorian term b is switched by year alone, so every date in 1582 and later
	            ' takes it.
	            If Y < 1582 Then
	               z = 0 
	            Else
	               z = 1 
	            End If
			End If

            ' January and February count as months 13 and 14 of the previous year, so February 29
            ' falls at the end of the counted year.
            If m = 1 OrElse m = 2 Then 
               Y = Y - 1
               m = m + 12
            End If

            a = CLng(Math.Floor(Y / 100))
            b = (2 - a + CLng(Math.Floor(a / 4))) * z
            If Y < 0 Then
               c = CInt(Math.Floor((365.25 * Y) - 0.75))
            Else
               c = CInt(Math.Floor((365.25 * Y)))
            End If

            ' 30.6001 rather than 30.6 keeps whole products from flooring one low. For example, m
            ' + 1 = 5 gives floor(153.0005) = 153, not a possible 152.
            d = CInt(Math.Floor(30.6001 * (m + 1)))
            ' Worked example for 2000-01-01 00:00: Y = 1999, m = 13, a = 19, b = -13, c = 730134,
            ' d = 428, so e = 2451543.5, and adding D2 = 1 gives 2451544.5.
            e = b + c + d + 1720994.5

            e = e + D2
			Return e
		End Function


		''' <summary>
		''' Converts a Julian day number to a DateTime and adds the timezone offset
		''' </summary>
		''' <param name="julianDate">Julian day number to convert</param>
		''' <param name="offset">Timezone offset</param>
		Public Overloads Shared Function JulianDayToDateTime(ByVal julianDate As Double, ByVal offset As Integer) As DateTime

			Dim z As Integer
			Dim f As Double
			Dim A As Integer
			Dim g As Integer
			Dim B As Integer
			Dim c As Integer
			Dim d As Integer
			Dim e As Integer
			Dim day As Double
			Dim fday As Integer

			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(48) Then
			Else
				' Julian days begin at noon, so adding 0.5 puts the day boundary at midnight
				' before splitting into the whole day z and the fraction f.
				julianDate = julianDate + 0.5
				z = CInt(Math.Floor(julianDate))
				f = julianDate - z
				
				' Day numbers after 2299160 take the Gregorian correction. Worked example for
				' 2451545: g = 15, A = 2451558, B = 2453082, c = 6715, e = 14, day = 1, which is
				' January 1, 2000.
				If z > 2299160 Then
					g = CInt(Math.Floor((z - 1867216.25) / 36524.25))
		       		A = z + 1 + g - CInt(Math.Floor(g / 4))
		    	Else 
		        	g = 0
		        	A = z
		    	End If 
		    	
		   		B = A + 1524
		   		c = CInt(Math.Floor((B - 122.1) / 365.25))
		   		d = CInt(Math.Floor(365.25 * c))
		   		
		   		e = CInt(Math.Floor((B - d) / 30.6001))
		   		
		   		day = B - d + f - CLng(Math.Floor(30.6001 * e))
		   		fday = CInt(Math.Floor(day))
		   		day = (day - fday) * 24
			End If
	    	' Each part is floored, so a fraction just short of a whole second drops that second.
	    	Dim hour As Integer = CInt(Math.Floor(day))
	    	day = (day - hour) * 60
	    	Dim minute As Integer = CInt(Math.Floor(day))
	    	day = (day - minute) * 60
	    	Dim second As Integer = CInt(Math.Floor(day))
	    	
	   		Dim Monat As Integer
	   		' An e of 14 or 15 means January or February. Those months belong to the year c -
	   		' 4715, and all other months to c - 4716.
	   		If e < 13.5 Then
	       		Monat = e - 1
	   		Else
	      		Monat = e - 13
	        End If
	            
	        Dim iyear As Integer 
	   		If Monat > 2.5 Then
	        	iyear = c - 4716
	        Else
	        	iyear = c - 4715 
	    	End If    
   			
	    	'make a time
	    	Dim juldate As DateTime = New DateTime(iyear, Monat, fday, hour, minute, second)
	    	
	    	'adjust for offset
	    	juldate = ApplyOffset(juldate, offset)
	    	
			Return juldate
		End Function 
        
		''' <summary>
		''' Returns the time of day of a DateTime as decimal hours
		''' </summary>
		''' <param name="d">Date/time to convert</param>
		Public Overloads Shared Function TimeToHours(ByVal d As DateTime) As Double 
			
			Dim hour As Double = d.Hour 
			hour = hour + (d.Minute / 60)
			hour = hour + (d.Second / 60 / 60)
			hour = hour + (d.Millisecond / 60 / 60 / 1000)
			
			Return hour
			
		End Function 


		''' <summary>
		''' Converts an angle in degrees to its time equivalent (4 minutes per degree)
		''' and reports whether the angle is not negative
		''' </summary>
		Public Overloads Shared Function DegreesToTime(ByVal degrees As Double, ByRef positive As Boolean) As DateTime 
			
			'get the number of minutes to add/subtract
			Dim totalMinutes As Double = degrees * 4
			
			' Zero counts as positive. The returned time holds the magnitude only, and the sign is
			' reported through positive.
			If totalMinutes < 0 Then 
				positive = False 
			Else 
				positive = True
			End If
			
			totalMinutes = Math.Abs(totalMinutes)
			Dim realdate As DateTime = New DateTime
			
			' An angle of 360 degrees or more spills into later days. Callers read only TimeOfDay
			' or TimeToHours, so whole turns drop out.
			realdate = realdate.AddMinutes(totalMinutes)
			Return realdate
			
		End Function 

		''' <summary>
		''' Returns the number of whole days between two dates
		''' </summary>
		Public Shared Function DaysBetween(ByVal dt1 As DateTime, ByVal dt2 As DateTime) As Long
			Dim days As Double
			Dim jd1 As Double = JulianDay(dt1, 0)
			Dim jd2 As Double = JulianDay(dt2, 0)
			' The difference is positive when dt1 is later. Times of day count, and the fraction
			' is dropped toward zero, so -1.5 days gives -1.
			days = jd1 - jd2
			If days >= 0 Then
				days = CLng(Math.Floor(days))
			Else
				days = CLng(Math.Floor(Math.Abs(days))) * -1L
			End If
			Return CLng(Math.Floor(days))
		End Function

		''' <summary>
		''' Returns the number of days in the passed month
		''' </summary>
		Public Shared Function DaysInMonth(ByVal month As Integer) As Integer
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(52) Then
			Else
				If month = 1 Then
					Return 31
				End If
				If month = 2 Then
					' February is always 28 here, since leap years are not considered. A month
					' outside 1 to 12 returns 0.
					Return 28
				End If
				If month = 3 Then
					Return 31
				End If
				If month = 4 Then
					Return 30
				End If
				If month = 5 Then
					Return 31
				End If
				If month = 6 Then
					Return 30
				End If
				If month = 7 Then
					Return 31
				End If
				If month = 8 Then
					Return 31
				End If
				If month = 9 Then
					Return 30
				End If
				If month = 10 Then
					Return 31
				End If
				If month = 11 Then
					Return 30
				End If
				If month = 12 Then
					Return 31
				End If
				Return 0
			End If
			Return 31
		End Function

		''' <summary>
		''' Returns the day number within the year, starting at 1 for January 1
		''' </summary>
		Public Shared Function DayOfYear(ByVal dt As DateTime) As Long
			Dim firstDay As DateTime = New DateTime(dt.Year, 1, 1)
			Dim days As Long = 0
			days = DaysBetween(dt, firstDay) + 1
			Return days
		End Function
		
		''' <summary>
		''' Converts a date to a weekday
		''' 0=Sunday through 6=Saturday
		''' </summary>
		''' <param name="dt">Date to use</param>
		Public Overloads Shared Function DayOfWeekNumber(ByVal dt As DateTime) As Integer
			Dim jd As Double = JulianDay(dt.Date, 0)
			Dim dow As Integer = -1
			' The midnight Julian day ends in .5, and adding 1.5 makes it whole. For example,
			' 2000-01-01 gives 2451546 Mod 7 = 6, which is Saturday.
			jd += 1.5
			dow = CInt(Math.Round(jd)) Mod 7
			Return dow
		End Function 
		
		''' <summary>
		''' Return whether a year is a leap year given the CalType enum value
		''' </summary>
		''' <param name="year">Year to compute against</param>
		''' <param name="calType">CalType enum of either Julian (0) or Gregorian</param>
		Public Overloads Shared Function IsLeapYear(ByVal year As Integer, ByVal calType As Int32) As Boolean
			' Only 0 selects the Julian rule, and any other value applies the Gregorian rule. For
			' example, 1900 is a leap year in the Julian calendar only, and 2000 is a leap year in
			' both.
			If calType = 0 Then 
				' JULIAN TYPE
				If year Mod 4 = 0 Then 
					Return True 
				Else 
					Return False
				End If 
			Else
				' GREGORIAN TYPE
				If year Mod 4 = 0 Then 
					If year Mod 100 <> 0 OrElse year Mod 400 = 0 Then 
						Return True 
					End If 
				End If 
				Return False
			End If 
		End Function 
		

		''' <summary>
		''' Returns the full text day for the passed integer
		''' </summary>
		Public Shared Function GetDayName(ByVal dow As Integer) As String 
			Dim day As String
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(56) Then
				day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138)
			Else
				' A dow outside 0 to 6 returns the empty string.
				day = ""
				If dow = 0 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(88)
				ElseIf dow = 1 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(104)
				ElseIf dow = 2 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(120)
				ElseIf dow = 3 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(138)
				ElseIf dow = 4 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(160)
				ElseIf dow = 5 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180)
				ElseIf dow = 6 Then
					day = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(196)
				End If
			End If
			Return day
		End Function 
		
		
		''' <summary>
		''' Returns full text monthname for the passed int
		''' </summary>
		Public Shared Function GetMonthName(ByVal mon As Integer, ByVal length As Integer) As String
			Dim month As String = Nothing
			If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(60) Then
			Else
				month = ""
				If mon = 1 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(216)
				ElseIf mon = 2 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(234)
				ElseIf mon = 3 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(252)
				ElseIf mon = 4 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(266)
				ElseIf mon = 5 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(280)
				ElseIf mon = 6 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(290)
				ElseIf mon = 7 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(302)
				ElseIf mon = 8 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(314)
				ElseIf mon = 9 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(330)
				ElseIf mon = 10 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(352)
				ElseIf mon = 11 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(370)
				ElseIf mon = 12 Then
					month = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(390)
				End If 
			End If
			
			' A length of 1 keeps the first three characters, 2 keeps the first character, and any
			' other value keeps the full name. If mon is outside 1 to 12, the name is empty, so
			' Substring throws ArgumentOutOfRangeException for lengths 1 and 2.
			If length = 1 Then 
				month = month.Substring(0, 3)
			ElseIf length = 2 Then
				month = month.Substring(0, 1)
			End If 
			
			Return month
		End Function 
		
#End Region
		
	End Class
	
End Namespace
