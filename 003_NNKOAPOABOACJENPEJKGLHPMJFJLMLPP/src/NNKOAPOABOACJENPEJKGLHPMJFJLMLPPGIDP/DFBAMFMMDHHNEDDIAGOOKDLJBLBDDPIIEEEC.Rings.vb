' Distance rings around bodies (zones, orbit radii): the simulation asks for rings during its step, the overlay pass
' draws them once as line loops in the horizontal plane through the body, and a key switches the rings on and off.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    Public FLNOAEFMLPLNHDNBGFMJAIHJEACCMPNKGBKD As New DistanceRings
End Module

Public Class DistanceRings
    ' Fade of the rings, advanced by the frame loop.
    Public DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK As New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
    Private mShown As Boolean = True
    Private ReadOnly mRings As New List(Of Tuple(Of VectorMath.DVector3, Double, Integer, Integer))

    Public Sub New()
        DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
    End Sub
    Public Sub EIMDCDOHKFJLJOKMMHDCOJBPHIBHMMJDFNEB()
        mShown = Not mShown
        If mShown Then DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN() Else DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
    End Sub
    Public Function KMLGBEHEJDEAKOGACMJPDKEADMAJNIJPPNIM() As Boolean
        Return mShown
    End Function
    ' Ring of the given radius and number of segments around a centre; colour as ARGB.
    Public Sub FMHFMPMCLGIKAJBJHLNCGNKDAPBNMKLGCBHI(ByVal centre As VectorMath.DVector3, ByVal radius As Double, ByVal segments As Integer, ByVal color As Integer)
        If radius > 0 AndAlso segments > 2 Then mRings.Add(Tuple.Create(centre, radius, segments, color))
    End Sub
    ' Draws the rings asked for since the last pass (alpha scaled by the fade) and forgets them.
    Public Sub DEEJPGIHCGCBLJAGNLCGADPIHLAFABGPAEAB()
        Dim fade As Double = DNPFDKJBBKKIDLLFPFFKEBHIMGIBMNHPGBDK.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
        If fade > 0 Then
            For Each r As Tuple(Of VectorMath.DVector3, Double, Integer, Integer) In mRings
                Dim c As Color = Color.FromArgb(r.Item4)
                Dim col As Integer = Color.FromArgb(CInt(c.A * Math.Min(1, fade)), c).ToArgb()
                For i As Integer = 0 To r.Item3 - 1
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CMEKIPNMAJDIABIFJMJKCFOJKBIPKEJKPGIP(RingPoint(r, i), RingPoint(r, i + 1), col)
                Next
            Next
        End If
        mRings.Clear()
    End Sub
    Private Shared Function RingPoint(ByVal r As Tuple(Of VectorMath.DVector3, Double, Integer, Integer), ByVal i As Integer) As VectorMath.DVector3
        Dim a As Double = 2 * Math.PI * i / r.Item3
        Return r.Item1 + New VectorMath.DVector3(Math.Cos(a) * r.Item2, 0, Math.Sin(a) * r.Item2)
    End Function
End Class
End Namespace
