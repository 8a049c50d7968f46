Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' North galactic pole (epoch B1950) used by CelestialCoordinates: right ascension and
    ' declination in degrees, and the galactic longitude of the ascending node in degrees.
    Public Module GalacticPole
        Public Const RightAscension As Double = 192.25
        Public Const Declination As Double = 27.4
        Public Const AscendingNode As Double = 33.0
    End Module
End Namespace
