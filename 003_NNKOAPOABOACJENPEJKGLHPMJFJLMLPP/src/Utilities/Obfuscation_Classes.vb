' Provides static conversions between units of distance, data size, rotation rate, temperature,
' time and mass, and writes a sample object graph to an XML file. The mass helpers pivot through
' Earth masses, kilograms and a simulation scale in which one unit is 1e20 kg. SerializeTestData
' builds a SerializationTestData, which fills itself with ten DataItem entries, and hands it to an
' XmlSerializer. The XmlElement and XmlIgnore attributes on the data classes decide the element
' names and which members reach the file.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Xml
Imports Microsoft.VisualBasic
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization


#End Region 'Imports 

Namespace Utilities
''' <summary>
''' Every member is Shared and keeps no state, so a conversion depends only on its argument and
''' paired conversions are exact inverses up to rounding.
''' </summary>
Public Class UnitConverter

    ''' <summary>
    ''' The result is the product of two constants with the input, divided by 1000, so 1 gives about
    ''' 1.3196e26.
    ''' </summary>
    Shared Function LightYearsToKilometers(ByVal distanceInLy As Double) As Double
        Dim scaled As Double = 4276639.914407989 * distanceInLy
        Return 3.0856802499999998E+22 * scaled / 1000
    End Function

    ''' <summary>
    ''' Uses binary megabytes: 1048576 bytes gives 1.0, and 1572864 gives 1.5.
    ''' </summary>
    Shared Function BytesToMegabytes(ByVal bytes As Long) As Double
        Dim megabytes As Double = bytes / 1024 / 1024
        Return megabytes
    End Function

    Shared Function MetersToKilometers(ByVal kilometersToMeters As Double) As Double
        Return kilometersToMeters * 0.001
    End Function

    Shared Function KilometersToMeters(ByVal kilometers As Double) As Double
        Return kilometers * 1000.0
    End Function

    ''' <summary>
    ''' The result is 360 divided by the seconds in one revolution, so 24 gives 360 / 86400, about
    ''' 0.004167. A zero input divides a Double by zero and returns Infinity rather than throwing.
    ''' </summary>
    Shared Function HoursPerRevolutionToDegreesPerSecond(ByVal revPerHour As Double) As Double
        Return 360 / (3600 * revPerHour)
    End Function

    Shared Function DaysPerRevolutionToDegreesPerDay(ByVal revPerDay As Double) As Double
        Return 360 / revPerDay
    End Function

    Shared Function YearsPerRevolutionToDegreesPerYear(ByVal revPerYear As Double) As Double
        Return 360 / revPerYear
    End Function

    Shared Function CelsiusToKelvin(ByVal c As Double) As Double
        Return c + 273.15
    End Function

    ''' <summary>
    ''' Goes through Celsius, so 212 becomes 100 and then 373.15.
    ''' </summary>
    Shared Function FahrenheitToKelvin(ByVal f As Double) As Double
        Return UnitConverter.CelsiusToKelvin(UnitConverter.FahrenheitToCelsius(f))
    End Function

    Shared Function FahrenheitToCelsius(ByVal f As Double) As Double
        Return (f - 32) * (5.0 / 9.0)
    End Function

    Shared Function HoursToSeconds(ByVal hours As Double) As Double
        Dim seconds As Double = hours * 60 * 60
        Return seconds
    End Function

    Shared Function SecondsToHours(ByVal seconds As Double) As Double
        Dim hours As Double = seconds / 3600
        Return hours
    End Function

    Shared Function JupiterMassesToEarthMasses(ByVal earthRadiiToJupiterRadii As Double) As Double
        Return earthRadiiToJupiterRadii * 317.8317932235168
    End Function

    Shared Function LunarMassesToEarthMasses(ByVal earthRadiiToSunRadii As Double) As Double
        Return earthRadiiToSunRadii * 0.012302464175706443
    End Function

    ''' <summary>
    ''' FromScaledMass divides by the same factor, so the two undo each other.
    ''' </summary>
    Shared Function ToScaledMass(ByVal sunRadiiToSuns As Double) As Double
        Return sunRadiiToSuns * 1.9312943618588458E+17
    End Function

    Shared Function SimulationMassToEarthMasses(ByVal earthMassToJupiterMass As Double) As Double
        Return earthMassToJupiterMass / 59736
    End Function

    ''' <summary>
    ''' This factor matches KilogramsToSimulationMass: 5.9736e24 kg divided by 1e20 is 59736, the
    ''' value this method gives for one Earth mass.
    ''' </summary>
    Shared Function EarthMassesToSimulationMass(ByVal earthMassToSunMass As Double) As Double
        Return earthMassToSunMass * 59736
    End Function

    Shared Function EarthMassesToKilograms(ByVal earthMassToKilograms As Double) As Double
        Return earthMassToKilograms * 5.9736E+24
    End Function

    Shared Function EarthMassesToJupiterMasses(ByVal earthMassToJupiterMass As Double) As Double
        Return earthMassToJupiterMass / 317.8317932235168
    End Function

    Shared Function EarthMassesToSolarMasses(ByVal earthMassToSuns As Double) As Double
        Return earthMassToSuns / 332981.7865273872
    End Function

    Shared Function FromScaledMass(ByVal sunMassToSuns As Double) As Double
        Return sunMassToSuns / 1.9312943618588458E+17
    End Function

    Shared Function EarthMassesToLunarMasses(ByVal sunRadiiToEarthRadii As Double) As Double
        Return sunRadiiToEarthRadii / 0.012302464175706443
    End Function

    Shared Function KilogramsToEarthMasses(ByVal kilogramsToEarthMass As Double) As Double
        Return kilogramsToEarthMass / 5.9736E+24
    End Function

    Shared Function KilogramsToSimulationMass(ByVal kilogramsToSunMass As Double) As Double
        Return kilogramsToSunMass / 1.0E+20
    End Function

    Shared Function GramsToSimulationMass(ByVal quantity As Double) As Double
        ' Converts to kilograms first, so 1 gram gives 1e-3 / 1e20, which is 1e-23.
        Return quantity / 1000.0 / 1.0E+20
    End Function

    Shared Function MilligramsToSimulationMass(ByVal quantity As Double) As Double
        Return quantity / 1000000 / 1.0E+20
    End Function

    Shared Function GramsToEarthMasses(ByVal quantity As Double) As Double
        Return quantity / 1000 / 5.9736E+24
    End Function
End Class

Friend Module SerializationTest

    Public Sub SerializeTestData()
        Dim data As New SerializationTestData()
        Dim formatter As BinaryFormatter
        Dim buffer As MemoryStream

        Dim serz As New XmlSerializer(GetType(SerializationTestData))
        ' FileMode.Create truncates an existing file of the same name rather than appending to it.
        Dim file As New FileStream(Path.Combine(Application.StartupPath,
                                          FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116064)),
                                          FileMode.Create)
        buffer = New MemoryStream()
        formatter = New BinaryFormatter()

        ' This call takes a looked-up string and runs before the XML is written. A second call,
        ' also on a looked-up string, follows once the file is closed.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.BMIPJBDBGLMMOMNEBHFNNINMKIBINGODOPCB(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116084))
        ' Only members the XmlSerializer can see are written: public fields and properties, minus
        ' LargeNumber, which XmlIgnore excludes.
        serz.Serialize(file, data)
        file.Close()

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.POLJIBFJCHOFFOMKHPCJMKMPMACDOIDBCNGN(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116110))
    End Sub

End Module

<Serializable()> _
Public Class SerializationTestData
    #Region "Methods"

    Dim _items() As DataItem

    Private _longBoolean As Boolean

    ''' <summary>
    ''' Written under the element name given in the attribute, not the field name.
    ''' </summary>
    <XmlElement(ElementName := "longerteststring")> Public LongerTestString As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116136)


    Public Sub New()

        ' Creates ten slots, indexes 0 through 9, and fills each one in the loop so no entry stays
        ' Nothing.
        _items = New DataItem(9) {}
        For i As Integer = 0 To _items.Length - 1
            ' Each item's id equals its index, and its name is a looked-up string with the index
            ' appended.
            _items(i) = New DataItem(i, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(116176) & i)
        Next
    End Sub

    <XmlElement(ElementName := "longbooleanname")> Public Property LongBooleanName() As Boolean
        Get
            Return Me._longBoolean
        End Get
        Set(value As Boolean)
            Me._longBoolean = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the array created in the constructor, and the XmlSerializer reads it through this
    ''' property.
    ''' </summary>
    Public Property Items() As DataItem()
        Get
            Return Me._items
        End Get
        Set(value As DataItem())
            Me._items = value
        End Set
    End Property

    <XmlIgnore()> Public LargeNumber As Double = 3242342.3423423423


    #End Region 'Methods
End Class

<Serializable()> Public Class DataItem
    ''' <summary>
    ''' A public parameterless constructor is needed for XmlSerializer to create DataItem instances
    ''' when it reads XML back.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal aye As Integer, ByVal bee As String)
        _id = aye
        _name = bee
    End Sub

    Dim _id As Integer

    Dim _name As String

    Public Property Id() As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            _id = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

End Class
End Namespace
