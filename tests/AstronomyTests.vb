Imports DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC

' Calendar, sidereal time, sky coordinates and degrees-minutes-seconds.
Public Class AstronomyTests
    <Fact> Public Sub JulianDayRoundTripsAtJ2000()
        Assert.Equal(2451545.0, Meeus.JulianDay(New DateTime(2000, 1, 1, 12, 0, 0), 0), 6)
        Assert.Equal(New DateTime(2000, 1, 1, 12, 0, 0), Meeus.JulianDayToDateTime(2451545.0, 0))
    End Sub

    <Fact> Public Sub JulianDayRemovesTheTimezoneOffset()
        Assert.Equal(2451545.0, Meeus.JulianDay(New DateTime(2000, 1, 1, 14, 0, 0), 2), 6)
    End Sub

    <Fact> Public Sub SiderealTimeAtGreenwichAndWestOfIt()
        Dim gst = Meeus.TimeToHours(Meeus.GreenwichSiderealTime(New DateTime(2000, 1, 1)))
        Assert.InRange(gst, 6.664, 6.665)
        ' 120 degrees west is eight hours earlier, wrapped into the day.
        Assert.Equal(gst - 8 + 24, Meeus.TimeToHours(Meeus.LocalSiderealTime(New DateTime(2000, 1, 1), -120)), 3)
    End Sub

    <Theory>
    <InlineData(1900, 0, True)>
    <InlineData(1900, 1, False)>
    <InlineData(2000, 1, True)>
    <InlineData(2001, 1, False)>
    Public Sub LeapYearsFollowTheCalendar(year As Integer, calType As Integer, leap As Boolean)
        Assert.Equal(leap, Meeus.IsLeapYear(year, calType))
    End Sub

    <Fact> Public Sub DayCountsAndWeekday()
        Assert.Equal(61L, Meeus.DayOfYear(New DateTime(2000, 3, 1)))
        Assert.Equal(6, Meeus.DayOfWeekNumber(New DateTime(2000, 1, 1)))
        Assert.Equal(-1L, Meeus.DaysBetween(New DateTime(2000, 1, 1), New DateTime(2000, 1, 2, 12, 0, 0)))
    End Sub

    <Fact> Public Sub EclipticConversionRoundTrips()
        Dim lon, lat, ra, dec As Double
        CelestialCoordinates.EquatorialToEcliptic(23.44, 14.5, -20, lon, lat)
        CelestialCoordinates.EclipticToEquatorial(23.44, lon, lat, ra, dec)
        Assert.Equal(14.5, ra, 6)
        Assert.Equal(-20.0, dec, 6)
    End Sub

    <Fact> Public Sub GalacticConversionRoundTripsAndFindsThePole()
        Dim l, b, ra, dec As Double
        CelestialCoordinates.EquatorialToGalactic(192.25 / 15, 27.4, 33, 192.25 / 15, 27.4, l, b)
        Assert.Equal(90.0, b, 6)
        CelestialCoordinates.EquatorialToGalactic(192.25 / 15, 27.4, 33, 5.5, 10, l, b)
        CelestialCoordinates.GalacticToEquatorial(l, b, ra, dec)
        Assert.Equal(5.5, ra, 6)
        Assert.Equal(10.0, dec, 6)
    End Sub

    <Fact> Public Sub HorizontalConversionPutsTheMeridianStarOverhead()
        Dim alt, az, ha, dec As Double
        CelestialCoordinates.EquatorialToHorizontal(40, 0, 40, alt, az)
        Assert.Equal(90.0, alt, 5)
        CelestialCoordinates.EquatorialToHorizontal(40, 3, 10, alt, az)
        CelestialCoordinates.HorizontalToEquatorial(40, alt, az, ha, dec)
        Assert.Equal(3.0, ha, 6)
        Assert.Equal(10.0, dec, 6)
    End Sub

    <Fact> Public Sub HourAngleAndHoursToDegrees()
        Dim h As New HourValue
        h.SetValue(6)
        Assert.Equal(90.0, CelestialCoordinates.HoursToDegrees(h).GetValue())
        Dim t As New DateTime(2000, 1, 1)
        Dim lst = Meeus.TimeToHours(Meeus.LocalSiderealTime(t, 0)) * 15
        Assert.Equal(MathLib.AngleMath.LimitDegrees(lst - 300), CelestialCoordinates.ComputeHourAngle(300, t, 0), 6)
    End Sub

    <Theory>
    <InlineData(-12.5125, -12, 30, 45.0)>
    <InlineData(-0.5, 0, -30, 0.0)>
    Public Sub SexagesimalSplitsAndCarriesTheSign(value As Double, d As Long, m As Long, s As Double)
        Dim x As New Sexagesimal
        x.SetDecimal(value)
        Assert.Equal(d, x.GetDegrees())
        Assert.Equal(m, x.GetMinutes())
        Assert.Equal(s, x.GetSeconds(), 6)
        Assert.Equal(value, x.ToDecimal(), 9)
    End Sub

    <Fact> Public Sub SexagesimalCarriesSecondsIntoDegrees()
        Dim x As New Sexagesimal
        x.SetValue(1, 59, 61.5)
        Assert.Equal(2L, x.GetDegrees())
        Assert.Equal(0L, x.GetMinutes())
        Assert.Equal(1.5, x.GetSeconds(), 9)
    End Sub
End Class
