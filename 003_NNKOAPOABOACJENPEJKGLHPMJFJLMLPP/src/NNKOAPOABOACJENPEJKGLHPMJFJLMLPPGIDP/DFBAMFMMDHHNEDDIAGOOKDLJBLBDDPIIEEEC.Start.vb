' Types the global module's objects are declared with and the first commit lacks, written from their callers.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' The log's frame-rate meter: Util.FrameRateCounter under the names the log calls.
Public Class IKNPPMCDIIEHMDFJDDGADILAOBAPCJPFGMBH
    Inherits Global.Util.FrameRateCounter
    Public Function FEKDEOOPJGAOPEPJAEFKKFMMAKLOADJOFGDE() As Double
        Return GetCurrent()
    End Function
    Public Function BCLDLHFJCBIGFCPEBKGIAALNDIPFGOHNNAIK() As Double
        Return GetMean()
    End Function
    Public Function BMJPIOPCCGDEMGGDPPKLJPJGDCHDGPOMHAPI() As Double
        Return GetDeviation()
    End Function
    Public Sub MLILHFPBPFMPBGLHBKBBLBOLHEENEDGJKOAO(ByVal frameTime As Double)
        If frameTime > 0 Then AddFrameTime(frameTime)
    End Sub
End Class

' Render-surface state of the global state: whether the screen surface exists, whether the second target is
' wanted, and the tallest view a panel texture may have (the device's largest texture side).
Public Structure NFPLOGHMNHIIGBNPAOBPGFBICPEBNILBAFFD
    Public NFNDFFOEMEDPKOOMHHCPEEFGKCBILENHAOKB, LGDFDAAEAOKJOPFFMCFMICGPBDALBNBANEFN As Boolean
    Public ReadOnly Property JHHGAHLHBKMIJALNIPNJLGMHAPEHGBGOAICI As Integer
        Get
            Dim w, h As Integer
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG Is Nothing Then Return 2048
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KOJCFGOMDJFFHBLAFIFMLEMHOLGACIJEBNLG.GetMaxTextureSize(w, h)
            Return h
        End Get
    End Property
End Structure

' A mass point of the rope between two bodies: position, velocity, mass.
Public Class IMEHAIADJEDHFPCHONFAEDPDCBCMHAHBHAPK
    Public BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI As ICMPGOODLPGGOCPMECDEMFMJNIGPMNIINPFA.JNBKBJKIOOHEMLKOJILMIHKEOIFFHEBPHHBN
    Public IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP As Double
End Class

' A rope segment between two mass points: damping, rest length, stiffness, tension and its current strain.
Public Class OPAHCFCCCPEHJDCFMMJIJOMCBMLKDFOCPDOM
    Public KPBELAANNNEFELMOLCFIJPKOCDHIDANCGPCG, FAABIAHEOKNPMINNHLJPFPIGHPBBDAHGECAI As Single
    Public CONNOMGNKHEAAHAMPOBCDOIPKHJDGMPBMDAF, GMIPANFFNDCGNDBLOBBLEBFDCLHLMBLFAECH, DGJCGFABDFMGMONFGEFINNGINBELLEDLNEHN As Double
End Class

' A named group of body-to-body links: its display categories, whether shown, and the link ends (slot 0 unused).
Public Class HHMMEEIABKFHGLDOLBABIAGLENEGCIJCNFHE
    Public CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH As String
    Public HICHEDPBFCJNFDIELFMDMIKPOEIOMLMEABNM(63) As Boolean
    Public PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ As Boolean
    Public IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL(), GIFNBFDNJLCKLLAGMEMAOIOPAIOFPMPIFLDO() As Integer
    ' The number of links (the last slot's index).
    Public Function DGPICPOKJDDOFAADJKIKACKDPJPCAMJDINPG() As Integer
        Return IBGEBEKNPBCPPCJGHOFJKOFHEFCOBIHLAIGL.GetUpperBound(0)
    End Function
End Class

End Namespace

' The wall clock FrameRateCounter reads, in seconds since the program started.
Namespace Timing
Public NotInheritable Class Clock
    Private Shared ReadOnly watch As Stopwatch = Stopwatch.StartNew()
    Public Shared Function CurrentTime() As Double
        Return watch.Elapsed.TotalSeconds
    End Function
    Public Shared Function SecondsSince(ByVal time As Double) As Double
        Return CurrentTime() - time
    End Function
End Class
End Namespace

' Mean and (population) standard deviation of the first count values.
Namespace MathLib
Public NotInheritable Class Statistics
    Public Shared Function Mean(ByVal values() As Double, ByVal count As Integer) As Double
        If count <= 0 Then Return 0
        Dim sum As Double
        For i = 0 To count - 1
            sum += values(i)
        Next
        Return sum / count
    End Function
    Public Shared Function StandardDeviation(ByVal values() As Double, ByVal count As Integer) As Double
        If count <= 0 Then Return 0
        Dim m = Mean(values, count), sum As Double
        For i = 0 To count - 1
            sum += (values(i) - m) ^ 2
        Next
        Return Math.Sqrt(sum / count)
    End Function
End Class
End Namespace

' A material colour (components 0..1) as the material manager takes it, turned into an engine colour.
Public Class ShaderColor
    Public r, g, b As Single, a As Single = 1
    Public Function ToAscColor() As MTV3D65.TV_COLOR
        Return New MTV3D65.TV_COLOR(r, g, b, a)
    End Function
End Class
