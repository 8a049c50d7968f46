Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Distances typed with units, read by the global module. Unit names are hidden
' texts, so each case types the lookup's own text for its key.
Public Class UnitsTests
    <Theory>
    <InlineData(0, 5.0, 5000.0)>
    <InlineData(44108, 2.0, 2 * 9.46073047258E+15)>
    <InlineData(44116, 7.0, 7.0)>
    <InlineData(44148, 1.0, 1392000000.0)>
    <InlineData(44234, 0.5, 6371010.0)>
    <InlineData(44368, 1.0, 149597870691.0)>
    <InlineData(44434, 3.0, 3 * 3.0856802499999996E+16)>
    Public Sub DistanceTextInMetres(unitKey As Integer, number As Double, metres As Double)
        Dim text = number.ToString(Globalization.CultureInfo.CurrentCulture) & If(unitKey = 0, "", " " & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(unitKey))
        Assert.Equal(1.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(text) / metres, 12)
    End Sub

    ' Metric prefixes: a known prefix gives its power of ten, none gives 1, an unknown one 0.
    <Theory>
    <InlineData(43896, 1.0E+24)>
    <InlineData(43944, 1000.0)>
    <InlineData(43976, 0.001)>
    <InlineData(44018, 1.0E-24)>
    <InlineData(-1, 1.0)>
    <InlineData(1, 0.0)>
    Public Sub MetricPrefixFactor(key As Integer, factor As Double)
        Dim prefix = If(key = -1, "", T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key))
        Dim f = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.APFHPHIEMMNDMFMDLAMHHAEDLBPPGELEMBCP(prefix)
        Assert.Equal(If(factor = 0, 0.0, 1.0), If(factor = 0, f, f / factor), 12)
    End Sub

    ' A bare number has no unit; a number with a unit has one.
    <Fact> Public Sub BareNumberHasNoUnit()
        Assert.True(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BCKIFLGGNIFHBKAAOJJJNPGHKNNNMOPKOOAL("12"))
        Assert.False(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BCKIFLGGNIFHBKAAOJJJNPGHKNNNMOPKOOAL("12 " & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(44116)))
    End Sub
    ' Distances shown on screen: each range gets its own unit and scale; the sign is kept.
    <Theory>
    <InlineData(0.005, 5.0, 47898)>
    <InlineData(0.5, 50.0, 47908)>
    <InlineData(-500.0, -500.0, 47918)>
    <InlineData(1500000000.0, 1500000.0, 47926)>
    <InlineData(747989353455.0, 5.0, 47936)>
    <InlineData(9.46073047258E+15, 1.0, 47946)>
    <InlineData(1.892146094516E+16, 2.0, 47972)>
    Public Sub DistanceShownInItsUnit(metres As Double, shown As Double, unitKey As Integer)
        Assert.Equal(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(shown, 3) & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(unitKey),
                     DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PBNDOBDLJMCGAMMELIPJJIJMMHELIGHALAPP(metres))
    End Sub
End Class
