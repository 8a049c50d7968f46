' Types the global module's objects are declared with, written from their callers.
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
    Public BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI As VectorMath.DVector3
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


' The engine's vector, matrix and quaternion helpers as the global module calls them, by the engine's maths library.
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Private ReadOnly tvMath As New MTV3D65.TVMathLibrary
    Public Sub TVVec3Normalize(ByRef vOut As MTV3D65.TV_3DVECTOR, ByVal v As MTV3D65.TV_3DVECTOR)
        tvMath.TVVec3Normalize(vOut, v)
    End Sub
    Public Function TVVec3Dot(ByVal v1 As MTV3D65.TV_3DVECTOR, ByVal v2 As MTV3D65.TV_3DVECTOR) As Single
        Return tvMath.TVVec3Dot(v1, v2)
    End Function
    Public Sub TVVec3Cross(ByRef vOut As MTV3D65.TV_3DVECTOR, ByVal v1 As MTV3D65.TV_3DVECTOR, ByVal v2 As MTV3D65.TV_3DVECTOR)
        tvMath.TVVec3Cross(vOut, v1, v2)
    End Sub
    Public Sub TVVec3TransformCoord(ByRef vOut As MTV3D65.TV_3DVECTOR, ByVal v As MTV3D65.TV_3DVECTOR, ByVal m As MTV3D65.TV_3DMATRIX)
        tvMath.TVVec3TransformCoord(vOut, v, m)
    End Sub
    Public Sub TVMatrixIdentity(ByRef mOut As MTV3D65.TV_3DMATRIX)
        tvMath.TVMatrixIdentity(mOut)
    End Sub
    Public Sub TVMatrixMultiply(ByRef mOut As MTV3D65.TV_3DMATRIX, ByVal m1 As MTV3D65.TV_3DMATRIX, ByVal m2 As MTV3D65.TV_3DMATRIX)
        tvMath.TVMatrixMultiply(mOut, m1, m2)
    End Sub
    Public Sub TVMatrixTranslation(ByRef mOut As MTV3D65.TV_3DMATRIX, ByVal x As Single, ByVal y As Single, ByVal z As Single)
        tvMath.TVMatrixTranslation(mOut, x, y, z)
    End Sub
    Public Sub TVMatrixRotationAxis(ByRef mOut As MTV3D65.TV_3DMATRIX, ByVal axis As MTV3D65.TV_3DVECTOR, ByVal angle As Single)
        tvMath.TVMatrixRotationAxis(mOut, axis, angle)
    End Sub
    Public Sub TVQuaternionInverse(ByRef qOut As MTV3D65.TV_3DQUATERNION, ByVal q As MTV3D65.TV_3DQUATERNION)
        tvMath.TVQuaternionInverse(qOut, q)
    End Sub
    Public Sub TVQuaternionMultiply(ByRef qOut As MTV3D65.TV_3DQUATERNION, ByVal q1 As MTV3D65.TV_3DQUATERNION, ByVal q2 As MTV3D65.TV_3DQUATERNION)
        tvMath.TVQuaternionMultiply(qOut, q1, q2)
    End Sub
    Public Function VDotProduct(ByVal v1 As MTV3D65.TV_3DVECTOR, ByVal v2 As MTV3D65.TV_3DVECTOR) As Single
        Return tvMath.TVVec3Dot(v1, v2)
    End Function
    Public Function VCrossProduct(ByVal v1 As MTV3D65.TV_3DVECTOR, ByVal v2 As MTV3D65.TV_3DVECTOR) As MTV3D65.TV_3DVECTOR
        Dim r As MTV3D65.TV_3DVECTOR
        tvMath.TVVec3Cross(r, v1, v2)
        Return r
    End Function
End Module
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

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Number format strings: at least digits whole digits (zero-padded) and exactly decimals places.
Public NotInheritable Class LAAPPKPMHGPGPINFHNAGHCGANKHMKKLFHDII
    Public Shared Function NAOLKEIHBGLENJNIMOIGIDABJFFHJALJKEKH(ByVal digits As Integer, ByVal decimals As Integer) As String
        Return StrDup(Math.Max(1, digits), "0"c) & If(decimals > 0, "." & StrDup(decimals, "0"c), "")
    End Function
End Class

' The background internet check held as CL_object. Its full form stands in OGAHNH….vb, which stays out for the
' foreign panel beside it; nothing calls its members, so only the type is built.
Public Class DJAAHPMMILIGJNCJNNIIEHKMFPABAMLNIMNH
End Class
End Namespace
