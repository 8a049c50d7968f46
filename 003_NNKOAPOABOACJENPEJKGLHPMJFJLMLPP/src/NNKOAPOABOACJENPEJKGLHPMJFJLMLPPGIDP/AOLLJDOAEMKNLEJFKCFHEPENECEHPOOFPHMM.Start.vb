' The unit conversions the global module's parsers and mass texts call, under their names.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM
    ' Temperature parse: the two named scales besides kelvin.
    Public Shared Function ILJINNLPEKCPKHKEKGHPPFLOOLOGOEDFKMBA(ByVal celsius As Double) As Double
        Return CelsiusToKelvin(celsius)
    End Function
    Public Shared Function NDJOBNFIMBDPGCOBCKFJODAPIECFGBCMBCFI(ByVal fahrenheit As Double) As Double
        Return FahrenheitToKelvin(fahrenheit)
    End Function
    ' Mass text: earth masses as Jupiter masses, and as galaxy masses (DFBAMF….NPJFIH… earth masses each).
    Public Shared Function CEJPNLKBFPEFPBGOLBCHDHIFKFIOODIJPFGL(ByVal earthMasses As Double) As Double
        Return EarthMassesToJupiterMasses(earthMasses)
    End Function
    Public Shared Function ODNMJOPHHEMOJNEFCPMJBNAGCEMPLADAHIOP(ByVal earthMasses As Double) As Double
        Return earthMasses / DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NPJFIHLEMKHBNBBNBCIAHPNHDLLOFOFJKHMD
    End Function
    ' Distance parse: the named kilometre unit in metres.
    Public Shared Function LFHAHLGEDGEGBMOLLHKIKLMAIEOIIIBGBFFK(ByVal kilometers As Double) As Double
        Return KilometersToMeters(kilometers)
    End Function
End Class
End Namespace
