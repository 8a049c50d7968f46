Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' The unit conversions under the names the callers use; the work is done by UnitConverter.
Public Class AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM
    Inherits UnitConverter

    Public Shared Function GNHHIDELHFDJIDHKLEIBOJGODAMKIIOIDHJI(ByVal earthMasses As Double) As Double
        Return EarthMassesToKilograms(earthMasses)
    End Function
    Public Shared Function PJIIJOPIBOLOOFIMKBAPGOIJIELICIBGEOBN(ByVal earthMasses As Double) As Double
        Return EarthMassesToGrams(earthMasses)
    End Function
    Public Shared Function JFFDBNMOBDAADIOCOENCFKNPAGIGOMLDIEKA(ByVal earthMasses As Double) As Double
        Return EarthMassesToMassUnits(earthMasses)
    End Function
    Public Shared Function OCNFOKMELGBLGOMKNEJFLKEAHCJIMIDEJBFA(ByVal earthMasses As Double) As Double
        Return EarthMassesToMoonMasses(earthMasses)
    End Function
    Public Shared Function NMACBCMKOIADGAHEDNPENJMDHGIFFCBHNCCL(ByVal earthMasses As Double) As Double
        Return EarthMassesToSolarMasses(earthMasses)
    End Function
    Public Shared Function BOBLKEEDOLDCEGDEKCOHFGNBCGIEGEFHKLII(ByVal kilograms As Double) As Double
        Return KilogramsToEarthMasses(kilograms)
    End Function
    ' Density from g/cm3 to kg/m3.
    Public Shared Function HKJDOAEADBMCOPAGFIGDHKIKAHEPHJIBDCDI(ByVal density As Double) As Double
        Return KilometersToMeters(density)
    End Function
    Public Shared Function DCLCJDBPNAKJIDEEEDPHNIFMFAGOKEKNBKAH(ByVal bytes As Long) As Double
        Return BytesToMegabytes(bytes)
    End Function
    ' Rotation period in hours to spin in degrees per second; the same formula turns it back.
    Public Shared Function PHEEJJGDPFLNNJGHILKIIHMKJOBOJHIFJIBH(ByVal hours As Double) As Double
        If hours = 0 Then Return 0
        Return PeriodHoursToDegreesPerSecond(hours)
    End Function
    Public Shared Function AFPEPEEKCIDOOJKBFNPPDPEKDFGAFCMKJJMC(ByVal degreesPerSecond As Double) As Double
        Return PHEEJJGDPFLNNJGHILKIIHMKJOBOJHIFJIBH(degreesPerSecond)
    End Function
    ' Catalogue rotation periods are in days; bodies keep hours.
    Public Shared Function MOEKDFLIAGIINLNLFPIGCALNDHADKACHGFCF(ByVal days As Double) As Double
        Return days * 24
    End Function
End Class
End Namespace
