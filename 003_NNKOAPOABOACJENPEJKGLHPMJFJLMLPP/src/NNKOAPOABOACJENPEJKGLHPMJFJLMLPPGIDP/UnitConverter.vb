' Gives stateless shared conversions for distance, data size, rotation and orbit rates,
' temperature, time and mass. Mass functions mostly route through Earth masses as a common unit,
' using shared constants and a few literal factors. Where two functions use the same literal
' factor, one multiplies and the other divides, so they undo each other.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class UnitConverter
    Public Shared Function DistanceUnitsToKilometers(ByVal value As Double) As Double
        ' The input is first scaled into megaparsecs, then multiplied by the metres-per-megaparsec
        ' factor and divided by 1000 to give kilometres.
        Dim megaparsecs As Double = 4276639.914407989 * value
        Return 3.0856802499999998E+22 * megaparsecs / 1000
    End Function
    Public Shared Function BytesToMegabytes(ByVal bytes As Long) As Double
        ' Uses binary megabytes, so 1,048,576 bytes gives exactly 1.0, and the Long is promoted to
        ' Double by "/".
        Return bytes / 1024 / 1024
    End Function
    Public Shared Function MetersToKilometers(ByVal value As Double) As Double
        Return value * 0.001
    End Function
    Public Shared Function KilometersToMeters(ByVal value As Double) As Double
        Return value * 1000
    End Function
    Public Shared Function PeriodHoursToDegreesPerSecond(ByVal hours As Double) As Double
        ' For example, 1 hour gives 360 / 3600 = 0.1 degrees per second. There is no zero guard
        ' here, so 0 hours gives positive infinity.
        Return 360 / (3600 * hours)
    End Function
    Public Shared Function RotationPeriodToDegrees(ByVal period As Double) As Double
        ' A zero period returns 0 instead of an infinite rate. The result is degrees per whatever
        ' unit the period is in.
        If period = 0 Then
            Return 0
        End If
        Return 360 / period
    End Function
    Public Shared Function OrbitPeriodToDegrees(ByVal period As Double) As Double
        If period = 0 Then
            Return 0
        End If
        Return 360 / period
    End Function
    Public Shared Function CelsiusToKelvin(ByVal value As Double) As Double
        Return value + 273.15
    End Function
    Public Shared Function FahrenheitToKelvin(ByVal value As Double) As Double
        ' Chains through Celsius: 212 F becomes 100 C, then 373.15 K.
        Return CelsiusToKelvin(FahrenheitToCelsius(value))
    End Function
    Public Shared Function FahrenheitToCelsius(ByVal value As Double) As Double
        ' The factor is 5/9, so 50 F gives (50 - 32) * 5/9 = 10 C.
        Return (value - 32) * 0.5555555555555556
    End Function
    Public Shared Function HoursToSeconds(ByVal value As Double) As Double
        ' For example, 2 hours gives 2 * 60 * 60 = 7200 seconds.
        Return value * 60 * 60
    End Function
    Public Shared Function SecondsToHours(ByVal value As Double) As Double
        Return value / SECONDS_HOUR
    End Function
    Public Shared Function SecondsToDays(ByVal value As Double) As Double
        Return value / SECONDS_DAY
    End Function
    Public Shared Function JupiterMassesToEarthMasses(ByVal value As Double) As Double
        Return value * MASS_JUPITER_TO_EARTH
    End Function
    Public Shared Function MoonMassesToEarthMasses(ByVal value As Double) As Double
        Return value * MASS_EARTH_TO_MOON
    End Function
    Public Shared Function EarthMassesToFineUnits(ByVal value As Double) As Double
        Return value * 1.9312943618588458E+17
    End Function
    Public Shared Function MassUnitsToEarthMasses(ByVal value As Double) As Double
        ' Pairs with EarthMassesToMassUnits. KilogramsToMassUnits divides by 1e20, so one mass
        ' unit is 1e20 kg, and 59736 of them make 5.9736e24 kg per Earth mass.
        Return value / 59736
    End Function
    Public Shared Function EarthMassesToMassUnits(ByVal value As Double) As Double
        Return value * 59736
    End Function
    Public Shared Function EarthMassesToKilograms(ByVal value As Double) As Double
        Return value * MASS_EARTH
    End Function
    Public Shared Function EarthMassesToGrams(ByVal value As Double) As Double
        ' Converts to kilograms first, then multiplies by 1000 to give grams.
        Return value * MASS_EARTH * 1000
    End Function
    Public Shared Function EarthMassesToJupiterMasses(ByVal value As Double) As Double
        Return value / MASS_JUPITER_TO_EARTH
    End Function
    Public Shared Function EarthMassesToSolarMasses(ByVal value As Double) As Double
        Return value / MASS_SOL_TO_EARTH
    End Function
    Public Shared Function FineUnitsToEarthMasses(ByVal value As Double) As Double
        Return value / 1.9312943618588458E+17
    End Function
    Public Shared Function EarthMassesToMoonMasses(ByVal value As Double) As Double
        Return value / MASS_EARTH_TO_MOON
    End Function
    Public Shared Function KilogramsToEarthMasses(ByVal value As Double) As Double
        Return value / MASS_EARTH
    End Function
    Public Shared Function KilogramsToMassUnits(ByVal value As Double) As Double
        Return value / 1.0E+20
    End Function
    Public Shared Function GramsToMassUnits(ByVal value As Double) As Double
        ' Goes grams to kilograms, then to 1e20-kg mass units. For example, 1e23 g becomes 1e20
        ' kg, which is 1 mass unit.
        Return value / 1000 / 1.0E+20
    End Function
    Public Shared Function MilligramsToMassUnits(ByVal value As Double) As Double
        ' Dividing by 1e6 turns milligrams into kilograms before the mass-unit scaling.
        Return value / 1000000.0 / 1.0E+20
    End Function
    Public Shared Function GramsToEarthMasses(ByVal value As Double) As Double
        ' Divides by 1000 to get kilograms, then by the Earth mass in kilograms.
        Return value / 1000 / MASS_EARTH
    End Function
End Class
End Namespace
