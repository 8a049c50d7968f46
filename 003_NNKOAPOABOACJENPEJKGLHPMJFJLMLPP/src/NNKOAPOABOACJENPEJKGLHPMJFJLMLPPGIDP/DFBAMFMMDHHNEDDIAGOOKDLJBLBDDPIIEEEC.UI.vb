' Globals the panels use: the interface sounds, the number boxes' formatters and reader, and
' the blend of two colour components.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public PNABLEJIHPFELGPPOHFALMIOFCBAEKEBDDCH As New InterfaceSounds

    ' Interface sounds. No audio device is driven: a played sound is kept with its state.
    Public Class InterfaceSounds
        Public LastSound As JGABFKMHBNMPFIHENHJEJDHAPBDKAOHMAKGE.BAEBMFBODNDDKGPNKMLOKKBAHPNCBEMGODIE
        Public LastState As JGABFKMHBNMPFIHENHJEJDHAPBDKAOHMAKGE.HHEPKGNAJALKHNDHOHEEICMFJHHPMIHKDBJM
        Public FlowStarted As Boolean

        Public Sub PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN(ByVal sound As JGABFKMHBNMPFIHENHJEJDHAPBDKAOHMAKGE.BAEBMFBODNDDKGPNKMLOKKBAHPNCBEMGODIE, ByVal state As JGABFKMHBNMPFIHENHJEJDHAPBDKAOHMAKGE.HHEPKGNAJALKHNDHOHEEICMFJHHPMIHKDBJM)
            LastSound = sound
            LastState = state
        End Sub

        ' The first flow on a body starts its sound.
        Public Sub LGAGHNANMENOGMMCHFBBEEOOBMEDMHICLNHN()
            FlowStarted = True
        End Sub
    End Class

    ' Density (g/cm3), decimal, percent and longitude boxes show the bare number; their readers
    ' take the number and drop a unit written after it.
    Public Function GAGJPACFHMPFNEDDPBOEPDPMIBJGFPHOAFMP(ByVal value As Double) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(value, 3)
    End Function

    Public Function GBPFELEDFCDOCLLLFPMPKODOANOIKGOABDGH(ByVal value As Double, ByVal digits As Integer) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(value, digits)
    End Function

    Public Function JBHGNDJNBEIGJKMDCMKAEPICCLAOCAOHPPDA(ByVal value As Double) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(value, 2)
    End Function

    Public Function JAADFMHPDCGFNBHIDBMODHMPKPDHELKONCPG(ByVal value As Double) As String
        Return KPIOGMABIHDKFPOGODMOHHLNNJOFCNIDELNH(value, 2)
    End Function

    Public Function AMBNNLKJMOPMOOOGALABKCDOODLAGAAPGGEF(ByVal text As String) As Double
        Dim numberText As String = "", unitText As String = ""
        OBMLNBOAJJJDDECKHPDPFMJCBAKBGGBHIIJK(text, numberText, unitText)
        Return GAFNKJONGIGDCPOELENLLCPIMKLHJEAPNIJN(numberText, 0)
    End Function

    ' a moved towards b by the fraction e.
    Public Function GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(ByVal a As Single, ByVal b As Single, ByVal e As Single) As Single
        Return a + (b - a) * e
    End Function

    ' The texts shown in the chosen language; with no translation table loaded a text stays as given.
    Public NGBHGFCAGEAFNMPIBFGEDGOHBKAODFMGNEKF As New TextTable

    Public Class TextTable
        Public Language As String = ""

        Public Function KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK(ByVal text As String) As String
            Return text
        End Function

        Public Sub LHMJDDCJPAECMMBOIGLOIOAJMCAFECPNGNAC(ByVal name As String)
            Language = name
        End Sub
    End Class

    ' Colour ramps of the sliders and read-outs: blue to red, and dark to bright red.
    Public AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC As New ColourRamp(New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0.66F, 1, 1), New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0, 1, 1))
    Public NEAMLBJEHLCNOIJEJAMLOEGHKDDHKPKNHKHE As New ColourRamp(New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0, 1, 0.25F), New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(0, 1, 1))

    Public Class ColourRamp
        Private ReadOnly first, last As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL

        Public Sub New(ByVal first As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL, ByVal last As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL)
            Me.first = first
            Me.last = last
        End Sub

        ' The colour where value lies between low (start of the ramp) and high (its end).
        Public Function KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(ByVal value As Single, ByVal low As Single, ByVal high As Single) As IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
            Dim t As Single = If(high = low, 0, CSng(NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG((value - low) / (high - low), 0, 1)))
            Return New IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL(GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(first.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, last.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, t), GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(first.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, last.LMHEDEKCLHJEJIKJJCLGPNCFPBBDJBHNAFEA, t), GNKKKAMLMKGACKBIEPNENLDHABODLCBBMKJI(first.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, last.MDCDGMLKKHJPCLKODKBFOGDHJKAFPGCFPALP, t))
        End Function
    End Class
End Module
End Namespace

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Structure IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
        ' With an opacity (0..1).
        Public Function MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC(ByVal alpha As Single) As Drawing.Color
            Return Drawing.Color.FromArgb(CInt(NNBOAINAHEIKIKGLAABCDJMDJKJIMBGIDIJG(alpha, 0, 1) * 255), MBIFGMHLJMGJKHNFJLGDHFLDEBGACEHCKBIC())
        End Function
    End Structure
End Namespace
