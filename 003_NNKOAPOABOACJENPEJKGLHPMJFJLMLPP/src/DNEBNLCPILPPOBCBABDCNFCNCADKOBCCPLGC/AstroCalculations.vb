Imports DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC.NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports System.Math

Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
    Public Class AstroCalculations
        Public Sub New()
            ' All other members are Shared, so calling them never runs this constructor or its
            ' initialization.
            FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.Bootstrap.Initialize()
        End Sub
        ''' <summary>
        ''' Converts an absolute magnitude to luminosity.
        ''' </summary>
        ''' <param name="magnitude">Absolute magnitude.</param>
        Public Shared Function AbsoluteMagnitudeToLuminosity(ByVal magnitude As Double) As Double
            ' The result is relative to the Sun. A magnitude equal to SunAbsoluteMagnitude gives
            ' 1, and each 5 magnitudes brighter multiplies it by 100.
            Dim n As Double = Pow(10, ((AstronomicalConstants.SunAbsoluteMagnitude) - magnitude) / 2.5)
            Return n
        End Function
        ''' <summary>
        ''' Converts a luminosity to an absolute magnitude.
        ''' </summary>
        ''' <param name="luminosity">Luminosity.</param>
        Public Shared Function LuminosityToAbsoluteMagnitude(ByVal luminosity As Double) As Double
            ' Ten times SunLuminosity is 2.5 magnitudes brighter than the Sun. Zero luminosity
            ' gives +Infinity and a negative one gives NaN.
            Dim n As Double = -(2.5 * Log10((luminosity) / (AstronomicalConstants.SunLuminosity))) + (AstronomicalConstants.SunAbsoluteMagnitude)
            Return n
        End Function
        ''' <summary>
        ''' Gets the temperature from the color index.
        ''' </summary>
        ''' <param name="colorIndex">Color index.</param>
        Public Shared Function TemperatureFromColorIndex(ByVal colorIndex As Double) As Double
            ' Example: an index of 0.65 gives 8540 / 1.515, about 5637. An index of -0.865 divides
            ' by zero and returns Infinity.
            Dim n As Double = 8540 / (0.865 + colorIndex)
            Return n
        End Function
        Public Shared Function ColorIndexFromTemperature(ByVal temperature As Double) As Double
            ' This inverts TemperatureFromColorIndex, so 5637 gives about 0.65. A temperature of 0
            ' returns Infinity.
            Dim n As Double = -0.865 + 8540 / (temperature)
            Return n
        End Function
        ''' <summary>
        ''' Calculates Absolute Magnitude.
        ''' </summary>
        ''' <param name="mapparent">Apparent magnitude used to determine the absolute magnitude.</param>
        ''' <param name="D">Distance.</param>
        Public Shared Function AbsoluteMagnitude(ByVal mapparent As Double, _
                                                 ByVal D As Double) As Double
            'M=m-5(log(D1/10)

            Dim m As Double = Nothing

            ' D is divided by the constant. A D equal to the constant becomes 1, and
            ' the result is then mapparent + 5. A zero or negative D gives +Infinity or NaN.
            D = D / 3.0856802499999996E+16

            m = mapparent - 5 * (Log10(D) - 1)

            Return m

        End Function
        ''' <summary>
        ''' Calculates the Roche lobe radius around the primary.
        ''' </summary>
        ''' <param name="primary">Primary planet.</param>
        ''' <param name="P">Mass of the secondary.</param>
        ''' <param name="secondary">Secondary planet.</param>
        ''' <param name="M">Mass of the primary.</param>
        Public Shared Function RocheLobeRadius(ByVal primary As OrbitalMechanics.Body, ByVal P As Double, ByVal secondary As OrbitalMechanics.Body, ByVal M As Double) As Double

            ' In Visual Basic 1 / 3 is floating-point division, so this is a real cube root. A
            ' ratio P / (3 * M) of 0.001 gives one tenth of the distance.
            Return OrbitalMechanics.Distance(primary, secondary) * Pow(P / (3 * M), 1 / 3)

        End Function
        ''' <summary>
        ''' Calculates the Hill sphere radius.
        ''' </summary>
        ''' <param name="primaryMass">Mass of the primary.</param>
        ''' <param name="distance">Distance to the primary.</param>
        ''' <param name="secondaryMass">Mass of the secondary.</param>
        Public Shared Function HillSphereRadius(ByVal primaryMass As Double, ByVal distance As Double, ByVal secondaryMass As Double) As Double

            ' A secondary 24 times the primary mass gives 8^(1/3) = 2 times the distance. A zero
            ' primaryMass returns Infinity.
            Return distance * Pow(secondaryMass / (3 * primaryMass), 1 / 3)

        End Function
        ''' <summary>
        ''' Calculates the Roche limit between the primary and a fluid satellite.
        ''' </summary>
        ''' <param name="satelliteDensity">Satellite density.</param>
        ''' <param name="primaryRadius">Primary radius.</param>
        ''' <param name="primaryDensity">Primary density.</param>
        Public Shared Function RocheLimit(ByVal satelliteDensity As Double, ByVal primaryRadius As Double, ByVal primaryDensity As Double) As Double
            ' Equal densities give 2.44 primary radii, in the units of primaryRadius.
            Dim d As Double = (2.44 * primaryRadius * Pow(primaryDensity / satelliteDensity, 1 / 3))
            Return d
        End Function
        ''' <summary>
        ''' Calculates the Baker radius.
        ''' </summary>
        ''' <param name="L">Luminosity.</param>
        Public Shared Function BakerRadius(ByVal L As Double) As Double
            ' A luminosity of 4 gives 1.6, and a negative one gives NaN. With the next two
            ' functions, the factors 0.8, 1 and 1.2 keep the three radii in that order.
            BakerRadius = 0.8 * Sqrt(L)
        End Function
        ''' <summary>
        ''' Calculates the snow line radius.
        ''' </summary>
        ''' <param name="L">Luminosity.</param>
        Public Shared Function SnowLineRadius(ByVal L As Double) As Double
            Return 1 * Sqrt(L)
        End Function
        ''' <summary>
        ''' Calculates the jovian region radius.
        ''' </summary>
        ''' <param name="L">Luminosity.</param>
        Public Shared Function JovianRegionRadius(ByVal L As Double) As Double
            Return 1.2 * Sqrt(L)
        End Function
        ''' <summary>
        ''' Estimates the number of moons of a body.
        ''' </summary>
        ''' <param name="satellite">Body whose mass is taken from its density and radius.</param>
        ''' <param name="primary">Body that gives the surface gravity and density.</param>
        ''' <param name="velocity">Velocity.</param>
        Public Shared Function EstimateMoonCount(ByRef satellite As Planet, ByRef primary As Planet, ByVal velocity As Double) As Double

            Dim V As Double

            ' Sphere mass: density times 1000 times 4/3 pi r cubed.
            Dim M As Double = satellite.Density * 1000 * 4 * PI * satellite.Radius * satellite.Radius * satellite.Radius / 3
            Dim p As Double = UnitConverter.ConvertMass(satellite.Mass)

            ' The overload takes (rho, M, s, p). The mass goes in the first slot and velocity in
            ' the second, so the overload forms 0.5 x mass x velocity squared. Dividing by
            ' standard gravity, 9.80665 m/s2, gives the gravity in g.
            V = EstimateMoonCount(M, velocity, primary.SurfaceGravity() / 9.80665, primary.Density)

            Return V

        End Function
        ''' <summary>
        ''' Calculates the circumstellar habitable zone.
        ''' </summary>
        ''' <param name="luminosity">Luminosity.</param>
        ''' <param name="T">Temperature in Kelvin.</param>
        Public Shared Function HabitableZone(ByVal luminosity As Double, _
                                             ByVal T As Double) As Double

            ' At T = 5778 this reduces to Sqrt(luminosity), so L = 4 gives 2. Doubling T to 11556
            ' quarters it to 0.5.
            Dim B As Double = (luminosity / 1) ^ 0.5 * (T / 5778) ^ -2
            Return B

        End Function
        Public Shared Function EstimateMoonCount(ByVal rho As Double, ByVal M As Double, ByVal s As Double, ByVal p As Double) As Double
            Dim n As Double
            ' Sp has the form of kinetic energy, 0.5 x rho x M squared.
            Dim Sp As Double = (((0.5 * rho) * M * M))
            Dim Spop As Double = Sp / 1000000000
            'Calculates number of moons
            'HJ = 4.185 x 10^12 ergs
            n = Floor(Exp(Log(1 / s) * (1 / 6)) * 74 * Exp(Log(1800 * (Sp / 4.185E+12) / (p * 1000)) * 0.29411764705882354))
            ' Exp(Log(x) * k) equals x^k only for positive x. A negative s or energy ratio gives
            ' NaN, and Floor passes it through. With s = 1 and an energy ratio of 1 the count is
            ' 74, and Floor turns 74.9 into 74.
            Return n
        End Function

    End Class
End Namespace
