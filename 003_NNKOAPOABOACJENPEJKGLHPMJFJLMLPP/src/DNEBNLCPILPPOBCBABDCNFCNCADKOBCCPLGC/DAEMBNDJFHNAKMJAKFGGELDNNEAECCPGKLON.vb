Namespace DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
    ' Star and orbit formulas on the program's body and vector types (same formulas as the readable
    ' AstroCalculations twin, whose Planet/OrbitalMechanics types exist nowhere). Luminosity in Suns.
    Public Class DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON

        ' absolute magnitude -> luminosity, and back
        Public Shared Function IBMNFEKBALKJBMLKKPOJBGEOLLFNKPKKMFHN(ByVal magnitude As Double) As Double
            Return Math.Pow(10, (NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ADLGNJAOLEEHDBNAEHPDOOPCLFGKKLOMILFL.DEPDAKONBBPOLPDMOGFPNNLEHMMHMNCIPOOB - magnitude) / 2.5) * NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ADLGNJAOLEEHDBNAEHPDOOPCLFGKKLOMILFL.ODANKMBMHFJJMBHDIGAGLNLJOIHAPDJALGMO
        End Function
        Public Shared Function PNPNALGHPINMAAFAMGCGAEHIBNLHLBJCAKIJ(ByVal luminosity As Double) As Double
            Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ADLGNJAOLEEHDBNAEHPDOOPCLFGKKLOMILFL.DEPDAKONBBPOLPDMOGFPNNLEHMMHMNCIPOOB - 2.5 * Math.Log10(luminosity / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ADLGNJAOLEEHDBNAEHPDOOPCLFGKKLOMILFL.ODANKMBMHFJJMBHDIGAGLNLJOIHAPDJALGMO)
        End Function

        ' colour index -> temperature in K, and back
        Public Shared Function GKPLIEFKPOIHFJJFDOHOPDFBAIPLEKFPAGNC(ByVal colorIndex As Double) As Double
            Return 8540 / (0.865 + colorIndex)
        End Function
        Public Shared Function NECJCEGNAICDIABDPOEJGNCGDFNPDJMBFMLB(ByVal temperature As Double) As Double
            Return -0.865 + 8540 / temperature
        End Function

        ' Baker radius and snow line in AU from the luminosity
        Public Shared Function IENCLPADGKDMAAEHALCENBKBKJNBJCOOFAKG(ByVal L As Double) As Double
            Return 0.8 * Math.Sqrt(L)
        End Function
        Public Shared Function PAEBAPOLDPFDJFDHIIKPIFDMKIILJJDJHMNH(ByVal L As Double) As Double
            Return Math.Sqrt(L)
        End Function

        ' Hill sphere of a body (position, mass) around its primary (position, mass)
        Public Shared Function PMPLALKOCKFJPKABFJOFLGEBLDAOGPPEFPGG(ByVal pos As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3, ByVal mass As Double, ByVal primaryPos As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3, ByVal primaryMass As Double) As Double
            Return (pos - primaryPos).EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI() * Math.Pow(mass / (3 * primaryMass), 1 / 3)
        End Function

        ' Roche limits of a satellite of the given density around a primary: fluid, then rigid
        Public Shared Function KLBEKDFOCKLNOPBJPLOCMIDLMBFBGGCOOBDI(ByVal satelliteDensity As Double, ByVal primaryRadius As Double, ByVal primaryDensity As Double) As Double
            Return 2.44 * primaryRadius * Math.Pow(primaryDensity / satelliteDensity, 1 / 3)
        End Function
        Public Shared Function PBPODEMKCPICFAHDIPFKPILENCMOJEMADINI(ByVal satelliteDensity As Double, ByVal primaryRadius As Double, ByVal primaryDensity As Double) As Double
            Return primaryRadius * Math.Pow(2 * primaryDensity / satelliteDensity, 1 / 3)
        End Function

        ' Impact size: kinetic energy of the satellite (mass from density in g/cm3 and radius in km)
        ' scaled by the target's surface gravity (in g; body mass in Earth masses) and density.
        Public Shared Function JNGMCFODMMHAIDMNDELDELHDFJIOOFDAKJPJ(ByVal satellite As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body, ByVal primary As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body, ByVal velocity As Double) As Double
            Dim r As Double = satellite.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 1000
            Dim m As Double = satellite.Density * 1000 * 4 * Math.PI * r * r * r / 3
            Dim pr As Double = primary.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK * 1000
            Dim g As Double = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GM * NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.AOLLJDOAEMKNLEJFKCFHEPENECEHPOOFPHMM.GNHHIDELHFDJIDHKLEIBOJGODAMKIIOIDHJI(primary.Mass) / (pr * pr) / NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.G
            Dim energy As Double = 0.5 * m * velocity * velocity
            Return Math.Floor(Math.Exp(Math.Log(1 / g) * (1 / 6)) * 74 * Math.Exp(Math.Log(1800 * (energy / 4.185E+12) / (primary.Density * 1000)) * 0.29411764705882354))
        End Function
    End Class
End Namespace

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' The Sun as reference star: absolute magnitude, and luminosity in Suns (bodies keep luminosity in Suns).
    Public Module ADLGNJAOLEEHDBNAEHPDOOPCLFGKKLOMILFL
        Public Const DEPDAKONBBPOLPDMOGFPNNLEHMMHMNCIPOOB As Double = 4.83
        Public Const ODANKMBMHFJJMBHDIGAGLNLJOIHAPDJALGMO As Double = 1.0
    End Module
End Namespace
