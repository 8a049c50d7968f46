' Converts angles between hours and degrees, and moves positions among the horizontal, equatorial,
' ecliptic and galactic frames using spherical trigonometry. It also picks a string by ecliptic
' longitude. Most transform subs take right ascension and hour angle in hours and scale them by
' 15, while ComputeHourAngle and ComputeRightAscension work in degrees. Each transform converts
' its degree inputs to radians and finds the sine of its first output angle. It keeps that angle
' in radians to derive the second coordinate, and converts both back to degrees only at the end.
' Most bodies run only under a guard call with a numeric argument, and when it skips them the
' ByRef outputs keep the caller's values.
Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
Public Class CelestialCoordinates

    ''' <summary>
    ''' Uses fifteen degrees per hour, since 24 hours span 360 degrees; 2.5 hours gives 37.5
    ''' degrees, returned in a new DegreeValue.
    ''' </summary>
    Public Shared Function HoursToDegrees(ByVal hours As HourValue) As DegreeValue
        Dim degrees, hourCount As Double
        Dim result As New DegreeValue
        hourCount = hours.GetValue()
        degrees = hourCount * 15
        result.SetValue(degrees)
        HoursToDegrees = result
    End Function

    Public Shared Function DegreesToHours(ByVal degrees As DegreeValue) As HourValue
        Dim degreeCount, hours As Double
        Dim result As New HourValue
        degreeCount = degrees.GetValue()
        ' This is the inverse of HoursToDegrees: 45 degrees divided by 15 gives 3 hours.
        hours = degreeCount / 15
        result.SetValue(hours)
        DegreesToHours = result
    End Function

    ''' <summary>
    ''' Right ascension and longitude are in degrees here, to match the local sidereal time after
    ''' Meeus.ToDegrees. With sidereal time 10 and right ascension 30, the raw −20 goes through
    ''' LimitDegrees instead of being returned as is.
    ''' </summary>
    Public Shared Function ComputeHourAngle(ByVal rightAscension As Double, ByVal time As Date, ByVal longitude As Double) As Double
        Dim siderealDegrees, angle As Double
        siderealDegrees = Meeus.ToDegrees(Meeus.LocalSiderealTime(time, longitude))
        angle = siderealDegrees - rightAscension
        angle = MathLib.AngleMath.LimitDegrees(angle)
        ComputeHourAngle = angle
    End Function

    Public Shared Function ComputeRightAscension(ByVal hourAngle As Double, ByVal time As Date, ByVal longitude As Double) As Double
        Dim siderealDegrees As Double = Meeus.ToDegrees(Meeus.LocalSiderealTime(time, longitude))
        Dim angle As Double
        ' This is the same relation as ComputeHourAngle solved for right ascension, so for equal
        ' time and longitude the two undo each other.
        angle = siderealDegrees - hourAngle
        angle = MathLib.AngleMath.LimitDegrees(angle)
        ComputeRightAscension = angle
    End Function

    Public Shared Sub EquatorialToHorizontal(ByVal latitude As Double, ByVal hourAngle As Double, ByVal declination As Double, ByRef altitude As Double, ByRef azimuth As Double)
        ' The body runs only when the guard call returns True; otherwise altitude and azimuth keep
        ' what the caller passed in.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(64)) Then
            ' The hour angle arrives in hours, so 3 hours becomes 45 degrees before the radian
            ' conversion.
            hourAngle = MathLib.AngleMath.DegToRad((hourAngle * 15))
            declination = MathLib.AngleMath.DegToRad(declination)
            latitude = MathLib.AngleMath.DegToRad(latitude)
            Dim sinAltitude As Double
            Dim cosAzimuth As Double
            sinAltitude = (Math.Sin(declination) * Math.Sin(latitude)) + (Math.Cos(declination) * Math.Cos(latitude) * Math.Cos(hourAngle))
            ' Altitude stays in radians because the azimuth formula below needs its sine and
            ' cosine; it is converted to degrees only at the end.
            altitude = Math.Asin(sinAltitude)
            ' The divisor is zero when latitude or altitude is ±90 degrees. If the ratio falls
            ' outside −1..1, Math.Acos returns NaN.
            cosAzimuth = (Math.Sin(declination) - (Math.Sin(latitude) * Math.Sin(altitude))) / (Math.Cos(latitude) * Math.Cos(altitude))
            azimuth = MathLib.AngleMath.RadToDeg(Math.Acos(cosAzimuth))
            ' Acos only yields 0 to 180 degrees, so a positive sine of the hour angle (between 0
            ' and 12 hours, for example 3) selects the other half: an Acos result of 120 becomes
            ' 240.
            If (Math.Sin(hourAngle) > 0) Then
                azimuth = 360 - azimuth
            End If
            altitude = MathLib.AngleMath.RadToDeg(altitude)
        End If
    End Sub

    Public Shared Sub HorizontalToEquatorial(ByVal latitude As Double, ByVal altitude As Double, ByVal azimuth As Double, ByRef hourAngle As Double, ByRef declination As Double)
        ' Here the conversion sits in the Else branch, so it runs only when the guard returns
        ' False.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(68)) Then
        Else
            altitude = MathLib.AngleMath.DegToRad(altitude)
            azimuth = MathLib.AngleMath.DegToRad(azimuth)
            latitude = MathLib.AngleMath.DegToRad(latitude)
            Dim sinDeclination As Double
            Dim cosHourAngle As Double
            sinDeclination = (Math.Sin(altitude) * Math.Sin(latitude)) + (Math.Cos(altitude) * Math.Cos(latitude) * Math.Cos(azimuth))
            ' Declination is kept in radians so the hour-angle formula below can use its sine and
            ' cosine.
            declination = Math.Asin(sinDeclination)
            cosHourAngle = (Math.Sin(altitude) - (Math.Sin(latitude) * Math.Sin(declination))) / (Math.Cos(latitude) * Math.Cos(declination))
            hourAngle = MathLib.AngleMath.RadToDeg(Math.Acos(cosHourAngle))
            ' This mirrors the azimuth step in EquatorialToHorizontal: a positive sine of the
            ' azimuth turns an Acos result of 100 into 260 degrees.
            If (Math.Sin(azimuth) > 0) Then
                hourAngle = 360 - hourAngle
            End If
            declination = MathLib.AngleMath.RadToDeg(declination)
            ' The hour angle is returned in hours, so 270 degrees comes back as 18.
            hourAngle = (hourAngle / 15)
        End If
    End Sub

    Public Shared Sub EquatorialToEcliptic(ByVal obliquity As Double, ByVal rightAscension As Double, ByVal declination As Double, ByRef longitude As Double, ByRef latitude As Double)
        ' Runs only when the guard returns True; when skipped, longitude and latitude keep the
        ' caller's values, which EclipticConstellation sets to zero.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(72)) Then
            declination = MathLib.AngleMath.DegToRad(declination)
            ' Right ascension is taken in hours and scaled by 15 before the radian conversion.
            rightAscension = MathLib.AngleMath.DegToRad((rightAscension * 15))
            obliquity = MathLib.AngleMath.DegToRad(obliquity)
            Dim sinLatitude As Double
            sinLatitude = (Math.Sin(declination) * Math.Cos(obliquity)) - (Math.Cos(declination) * Math.Sin(obliquity) * Math.Sin(rightAscension))
            latitude = Math.Asin(sinLatitude)
            Dim numerator As Double
            Dim denominator As Double
            numerator = (Math.Sin(rightAscension) * Math.Cos(obliquity)) + (Math.Tan(declination) * Math.Sin(obliquity))
            ' Cos of right ascension is zero at 6 or 18 hours; Double division then gives
            ' ±Infinity, and Atan returns ±90 degrees without throwing.
            denominator = Math.Cos(rightAscension)
            ' Atan of the ratio alone cannot tell 1/1 from −1/−1 (both give 45 degrees), so the
            ' numerator and denominator go to AdjustQuadrant as well.
            longitude = Math.Atan((numerator / denominator))
            longitude = MathLib.AngleMath.RadToDeg(longitude)
            latitude = MathLib.AngleMath.RadToDeg(latitude)
            longitude = MathLib.AngleMath.AdjustQuadrant(denominator, numerator, longitude)
        End If
    End Sub

    Public Shared Sub EclipticToEquatorial(ByVal obliquity As Double, ByVal longitude As Double, ByVal latitude As Double, ByRef rightAscension As Double, ByRef declination As Double)
        ' The body runs only when the guard returns False.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(76)) Then
        Else
            longitude = MathLib.AngleMath.DegToRad(longitude)
            latitude = MathLib.AngleMath.DegToRad(latitude)
            obliquity = MathLib.AngleMath.DegToRad(obliquity)
            Dim sinDeclination As Double
            sinDeclination = (Math.Sin(latitude) * Math.Cos(obliquity)) + (Math.Cos(latitude) * Math.Sin(obliquity) * Math.Sin(longitude))
            declination = Math.Asin(sinDeclination)
            Dim numerator As Double
            Dim denominator As Double
            numerator = (Math.Sin(longitude) * Math.Cos(obliquity)) - (Math.Tan(latitude) * Math.Sin(obliquity))
            denominator = Math.Cos(longitude)
            rightAscension = Math.Atan((numerator / denominator))
            rightAscension = MathLib.AngleMath.RadToDeg(rightAscension)
            declination = MathLib.AngleMath.RadToDeg(declination)
            rightAscension = MathLib.AngleMath.AdjustQuadrant(denominator, numerator, rightAscension)
            ' Right ascension is returned in hours, so 90 degrees becomes 6.
            rightAscension = (rightAscension / 15)
        End If
    End Sub

    ''' <summary>
    ''' Both right ascensions come in as hours and both declinations as degrees. The longitudeOffset
    ''' is in degrees and is added after the quadrant step.
    ''' </summary>
    Public Shared Sub EquatorialToGalactic(ByVal poleRightAscension As Double, ByVal poleDeclination As Double, ByVal longitudeOffset As Double, ByVal rightAscension As Double, ByVal declination As Double, ByRef longitude As Double, ByRef latitude As Double)
        ' The body runs only when the guard returns False.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(80)) Then
        Else
            poleRightAscension = poleRightAscension * 15
            rightAscension = rightAscension * 15
            poleRightAscension = MathLib.AngleMath.DegToRad(poleRightAscension)
            poleDeclination = MathLib.AngleMath.DegToRad(poleDeclination)
            rightAscension = MathLib.AngleMath.DegToRad(rightAscension)
            declination = MathLib.AngleMath.DegToRad(declination)
            ' This is the object's distance in right ascension from the pole's meridian, in
            ' radians; it feeds both the latitude and the longitude denominator.
            Dim difference As Double = rightAscension - poleRightAscension
            Dim sinLatitude As Double = (Math.Cos(declination) * Math.Cos(poleDeclination) * Math.Cos(difference)) + (Math.Sin(declination) * Math.Sin(poleDeclination))
            latitude = Math.Asin(sinLatitude)
            Dim numerator As Double = Math.Sin(declination) - (Math.Sin(latitude) * Math.Sin(poleDeclination))
            Dim denominator As Double = Math.Cos(declination) * Math.Sin(difference) * Math.Cos(poleDeclination)
            longitude = Math.Atan((numerator / denominator))
            longitude = MathLib.AngleMath.RadToDeg(longitude)
            latitude = MathLib.AngleMath.RadToDeg(latitude)
            ' The offset is added in degrees after the quadrant step, then LimitDegrees normalises
            ' the sum; for example 350 plus 33 gives 383 before that call.
            longitude = MathLib.AngleMath.AdjustQuadrant(denominator, numerator, longitude)
            longitude = (longitude + longitudeOffset)
            longitude = MathLib.AngleMath.LimitDegrees(longitude)
        End If
    End Sub

    Public Shared Sub GalacticToEquatorial(ByVal longitude As Double, ByVal latitude As Double, ByRef rightAscension As Double, ByRef declination As Double)
        ' The pole's right ascension is divided by 15 because the full overload multiplies it
        ' back, so GalacticPole.RightAscension is used as degrees. AscendingNode becomes the
        ' longitude offset.
        GalacticToEquatorial(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GalacticPole.RightAscension / 15, NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GalacticPole.Declination, NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GalacticPole.AscendingNode, longitude, latitude, rightAscension, declination)
    End Sub

    Public Shared Sub GalacticToEquatorial(ByVal poleRightAscension As Double, ByVal poleDeclination As Double, ByVal longitudeOffset As Double, ByVal longitude As Double, ByVal latitude As Double, ByRef rightAscension As Double, ByRef declination As Double)
        ' Runs only when the guard returns True, with the pole right ascension in hours on entry.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(84)) Then
            ' Pole right ascension stays in degrees, not radians, since it is added to the result
            ' after RadToDeg.
            poleRightAscension = poleRightAscension * 15
            ' The offset is subtracted from longitude in radians, the reverse of the addition in
            ' EquatorialToGalactic.
            longitudeOffset = MathLib.AngleMath.DegToRad(longitudeOffset)
            poleDeclination = MathLib.AngleMath.DegToRad(poleDeclination)
            longitude = MathLib.AngleMath.DegToRad(longitude)
            latitude = MathLib.AngleMath.DegToRad(latitude)
            Dim difference As Double = longitude - longitudeOffset
            Dim sinDeclination As Double = (Math.Cos(latitude) * Math.Cos(poleDeclination) * Math.Sin(difference)) + (Math.Sin(latitude) * Math.Sin(poleDeclination))
            declination = Math.Asin(sinDeclination)
            Dim numerator As Double = Math.Cos(latitude) * Math.Cos(difference)
            Dim denominator As Double = (Math.Sin(latitude) * Math.Cos(poleDeclination)) - (Math.Cos(latitude) * Math.Sin(difference) * Math.Sin(poleDeclination))
            rightAscension = Math.Atan((numerator / denominator))
            rightAscension = MathLib.AngleMath.RadToDeg(rightAscension)
            declination = MathLib.AngleMath.RadToDeg(declination)
            rightAscension = MathLib.AngleMath.AdjustQuadrant(denominator, numerator, rightAscension)
            ' Shifts the angle by the pole's right ascension, normalises it, and returns hours, so
            ' a result of 300 degrees becomes 20.
            rightAscension = rightAscension + poleRightAscension
            rightAscension = MathLib.AngleMath.LimitDegrees(rightAscension)
            rightAscension = rightAscension / 15
        End If
    End Sub

    Public Shared Function EclipticConstellation(ByVal obliquity As Double, ByVal rightAscension As Double, ByVal declination As Double) As String
        ' When the guard returns True the If branch is empty and the function reaches Return
        ' Nothing.
        If (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(88)) Then
        Else
            Dim longitude, latitude As Double
            longitude = 0
            latitude = 0
            ' Longitude stays 0 if EquatorialToEcliptic skips its body under its own guard, and 0
            ' selects the first string below.
            EquatorialToEcliptic(obliquity, rightAscension, declination, longitude, latitude)
            ' Bounds are checked in ascending order and the first one above the longitude wins.
            ' For example, 100 fails 93.44 and passes 119.48, giving key 456. Negative values get
            ' key 410, and anything at or above 348.58 falls through to key 614.
            If (longitude < 33.18) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(410)
            End If
            If (longitude < 51.16) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(426)
            End If
            If (longitude < 93.44) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(440)
            End If
            If (longitude < 119.48) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(456)
            End If
            If (longitude < 135.3) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(472)
            End If
            If (longitude < 173.34) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(488)
            End If
            If (longitude < 224.17) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(498)
            End If
            If (longitude < 242.57) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(512)
            End If
            If (longitude < 271.26) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(526)
            End If
            If (longitude < 302.49) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(546)
            End If
            If (longitude < 311.72) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(572)
            End If
            If (longitude < 348.58) Then
                Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(594)
            End If
            Return FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(614)
        End If
        ' This line is reached only when the guard above returns True.
        Return Nothing
    End Function

End Class
End Namespace
