Imports MTV3D65
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports DNEBNLCPILPPOBCBABDCNFCNCADKOBCCPLGC
Imports DataTypes.Data3D
Imports V = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3
Imports HSB = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IDHGDAIPADMFGJOAAMLGDFPEDEKEKEJLFOIL
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' Helper functions (string functions, colours and vectors from text, colour utilities, animated colour,
' degree trigonometry, Data3D, body transforms, callback queue, typed values and angles, astrophysics formulas).
Public Class TextAndMathHelpersTests
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG = New TVMathLibrary
    End Sub

    ' Long text is wrapped at word ends; a word longer than a line is cut with a hyphen.
    <Theory>
    <InlineData("aaa bbb ccc", 7, "aaa bbb|ccc")>
    <InlineData("abcdefgh", 4, "abc-|def-|gh")>
    <InlineData("well-known x", 6, "well-|known |x")>
    Public Sub LineBreaksWrapAtWords(text As String, width As Integer, expected As String)
        Assert.Equal(expected.Replace("|", Environment.NewLine), MiscCode.StringFunctions.addLineBreaks(text, width))
    End Sub

    ' "verb = value" lines: quotes around the value go, a line without a single "=" gives no value.
    <Theory>
    <InlineData("Scale = '1.22'", "scale", "1.22")>
    <InlineData("scale=""2""", "scale", "2")>
    <InlineData("scale 1.22", "scale 1.22", "")>
    <InlineData("a=b=c", "a", "")>
    Public Sub VerbAndValueFromALine(line As String, verb As String, value As String)
        Dim v1 = "x", v2 = "x"
        MiscCode.StringFunctions.getVerbDataValueString(line, v1, v2)
        Assert.Equal({verb, value}, {v1, v2})
    End Sub

    ' Colours and vectors read from their saved text; a missing alpha means opaque.
    <Fact> Public Sub ColourAndVectorReadFromText()
        Dim c = StringFunctions.ByteStringToColor("255;51;0")
        Assert.Equal({1.0F, 0.2F, 0.0F, 1.0F}, {c.r, c.g, c.b, c.a})
        c = StringFunctions.StringToColor("0.5;0.25;1;0.5")
        Assert.Equal({0.5F, 0.25F, 1.0F, 0.5F}, {c.r, c.g, c.b, c.a})
        Dim v = StringFunctions.StringToVector3("1.5;-2;3") ' kept as x, z, y, the order Vector3ToString writes
        Assert.Equal({1.5, -2.0, 3.0}, {v.X, v.Z, v.Y})
    End Sub

    ' RGB to hue/saturation/value and back; hue is a fraction of a turn.
    <Theory>
    <InlineData(1.0F, 0.5F, 0.0F, 1 / 12.0F)>
    <InlineData(0.0F, 0.5F, 1.0F, 0.5833333F)>
    <InlineData(0.2F, 0.6F, 0.4F, 0.4166667F)>
    <InlineData(0.5F, 0.5F, 0.5F, 0.0F)>
    Public Sub ColourToHsvAndBack(r As Single, g As Single, b As Single, hue As Single)
        Dim hsv = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.MGJIPDGEEAAGLHGDDNDNHEALLMOKAKGJDAAO(New TV_COLOR(r, g, b, 1))
        Assert.Equal(hue, hsv.LKCILHGFIIPNFJANIKIFDAIHOMPHKGMAIMJP, 5)
        Dim back = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.FKMEJNEALHAIKDIFMJEIOBPGAACBACMDGHPP(hsv)
        Near({r, g, b}, {back.r, back.g, back.b})
    End Sub

    ' An animated colour steps towards its target, taking hue the short way round through red.
    <Fact> Public Sub AnimatedColourStepsTheShortWay()
        Dim c As New AEMOKJFILOKKBDFNFJIPKPIHJHDKKMNBJCPO
        c.NHCAJIDNGOHLIBIAOMNMFBOMFKFLEJPGLBKE(New HSB(0.95F, 1, 1))
        c.ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(True)
        c.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(New HSB(0.05F, 1, 1))
        c.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
        Assert.True(c.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        Assert.True(c.MFEIJANFFIJMDNHJANIMIPFBLBELIMMPGDIL().b > 0.1F) ' 0.97 of a turn: red with some blue
        For i = 1 To 5 : c.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL() : Next
        Assert.False(c.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
        ' Not animated: a new target is taken at once.
        c.ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(False)
        c.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(New HSB(0.5F, 1, 1))
        Assert.False(c.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ())
    End Sub

    <Theory>
    <InlineData(30.0, 0.5, 60.0)>
    <InlineData(150.0, 0.5, 60.0)>
    <InlineData(-90.0, -1.0, 180.0)>
    Public Sub DegreeTrigonometry(angle As Double, sine As Double, acos As Double)
        Assert.Equal(sine, MathLib.AngleMath.SinD(angle), 12)
        Assert.Equal(acos, MathLib.AngleMath.ACosD(MathLib.AngleMath.CosD(acos)), 9)
        Assert.Equal(1.0, MathLib.AngleMath.SinD(angle) * MathLib.AngleMath.CscD(angle), 12)
    End Sub

    ' An arctangent result is moved into the quadrant of its x (a) and y (b) signs.
    <Theory>
    <InlineData(1.0, 1.0, 100.0, 10.0)>
    <InlineData(1.0, -1.0, 10.0, 280.0)>
    <InlineData(-1.0, 1.0, 10.0, 100.0)>
    <InlineData(-1.0, -1.0, 10.0, 190.0)>
    Public Sub QuadrantFollowsTheSigns(a As Double, b As Double, e As Double, expected As Double)
        Assert.Equal(expected, MathLib.AngleMath.AdjustQuadrant(a, b, e), 9)
    End Sub

    ' An engine quaternion or rotation matrix becomes an axis and an angle in degrees.
    <Fact> Public Sub QuaternionAxisAngleAndMatrix()
        Dim s = CSng(Math.Sqrt(0.5))
        Dim q As New Quaternion(New TV_3DQUATERNION With {.y = s, .w = s})
        Assert.Equal(90.0, q.Angle, 3)
        Near({0.0, 1.0, 0.0}, {q.AxisX, q.AxisY, q.AxisZ})
        Dim m As TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationAxis(m, New TV_3DVECTOR(0, 0, 1), 60)
        Dim fromMatrix As New Quaternion(m)
        Assert.Equal(60.0, fromMatrix.Angle, 3)
        Assert.Equal(1.0, Math.Abs(fromMatrix.AxisZ), 5)
    End Sub

    ' One RK4 integration run of the damped spring (x'' = -10x - v) matches the exact solution.
    <Fact> Public Sub Rk4FollowsTheDampedSpring()
        Dim r As New Point3D(1, 0, 0), v As Point3D = Point3D.Zero
        Dim d As New Derivative
        For i = 0 To 99 : d.Integrate(r, v, i * 0.01, 0.01) : Next
        Dim w = Math.Sqrt(9.75)
        Assert.Equal(Math.Exp(-0.5) * (Math.Cos(w) + 0.5 / w * Math.Sin(w)), r.X, 7)
    End Sub

    <Fact> Public Sub AngleBetweenPointsAndZeroLength()
        Assert.Equal(Math.PI / 2, New Point3D(1, 0, 0).AngleTo(New Point3D(0, 0, 3)), 12)
        Assert.Equal(0.0, New Point3D(1, 0, 0).AngleTo(Point3D.Zero))
        Assert.Equal(5.0, PlanarDistance(New Point3D(0, 5, 0), New Point3D(3, 0, 4)), 12)
    End Sub

    ' A point seen from a body: the local matrix holds the unit direction to it in the body's own frame.
    <Fact> Public Sub BodyLocalDirectionUndoesTheBodyTurn()
        Dim s = CSng(Math.Sqrt(0.5))
        Dim turn As New TV_3DQUATERNION With {.y = s, .w = s} ' 90 degrees about Y
        Dim local = FFIOPNBDNOKGPJIGOPDONJHJJMMCHDBEDLKK.ONGLPLEPMIEFFLFLAIAAFIKHOFLJJGJDFMNA.GetLocalMatrix(turn, New V(5, 0, 0), New V(5, 0, 7))
        Dim m As TV_3DMATRIX
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVMatrixRotationQuaternion(m, turn)
        Dim world As TV_3DVECTOR
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.TVVec3TransformCoord(world, New TV_3DVECTOR(local.m41, local.m42, local.m43), m)
        Near({0.0, 0.0, 1.0}, {world.x, world.y, world.z})
        Assert.InRange(Math.Abs(local.m43), 0.0F, 0.001F)
    End Sub

    ' Typed times are seconds; units go from milliseconds to centuries; "x10^n" scales the number.
    <Theory>
    <InlineData("90", 90.0)>
    <InlineData("30 s", 30.0)>
    <InlineData("500 ms", 0.5)>
    <InlineData("2 h", 7200.0)>
    <InlineData("1.5 days", 129600.0)>
    <InlineData("1 month", 2629800.0)>
    <InlineData("2 x10^3 y", 63115200000.0)>
    <InlineData("1 century", 3155760000.0)>
    Public Sub TimeTextInSeconds(text As String, seconds As Double)
        Assert.Equal(seconds, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CFMBPHABPMAKOMHOOAEBEGACKHCPBEIOHHNB(text), 6)
    End Sub

    ' Angles typed in degrees stay; radians are turned into degrees.
    <Fact> Public Sub AngleTextInDegrees()
        Assert.Equal(45.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GOCCNJJCLBDBFHEHFLBCEEPMJIILJKIODCDI("45"), 9)
        Assert.Equal(45.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GOCCNJJCLBDBFHEHFLBCEEPMJIILJKIODCDI("45 " & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43612)), 9)
        Assert.Equal(180.0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.GOCCNJJCLBDBFHEHFLBCEEPMJIILJKIODCDI(Math.PI.ToString("R") & " " & T.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(43634)), 9)
    End Sub

    <Fact> Public Sub MagnitudeLuminosityAndColourIndex()
        Assert.Equal(1.0, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.IBMNFEKBALKJBMLKKPOJBGEOLLFNKPKKMFHN(4.83), 12)
        Assert.Equal(100.0, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.IBMNFEKBALKJBMLKKPOJBGEOLLFNKPKKMFHN(-0.17), 9)
        Assert.Equal(-0.17, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.PNPNALGHPINMAAFAMGCGAEHIBNLHLBJCAKIJ(100), 9)
        Assert.Equal(0.65, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.NECJCEGNAICDIABDPOEJGNCGDFNPDJMBFMLB(DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.GKPLIEFKPOIHFJJFDOHOPDFBAIPLEKFPAGNC(0.65)), 12)
        Assert.Equal(2.0, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.PAEBAPOLDPFDJFDHIIKPIFDMKIILJJDJHMNH(4), 12)
        Assert.Equal(1.6, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.IENCLPADGKDMAAEHALCENBKBKJNBJCOOFAKG(4), 12)
    End Sub

    ' Roche limits (fluid 2.44, rigid 1.26 primary radii at equal density) and the Hill sphere.
    <Fact> Public Sub RocheLimitsAndHillSphere()
        Assert.Equal(2.44 * 2, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.KLBEKDFOCKLNOPBJPLOCMIDLMBFBGGCOOBDI(3, 1, 24), 9)
        Assert.Equal(1.26, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.PBPODEMKCPICFAHDIPFKPILENCMOJEMADINI(1, 1, 1), 2)
        Assert.Equal(10.0, DAEMBNDJFHNAKMJAKFGGELDNNEAECCPGKLON.PMPLALKOCKFJPKABFJOFLGEBLDAOGPPEFPGG(New V(100, 0, 0), 3, New V(0, 0, 0), 1000), 9)
    End Sub

    ' The callback queue hands the newest queued event on first (to the object it names) and numbers anew when reset.
    <Fact> Public Sub CallbackQueueNewestFirstAndReset()
        Dim saved = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = {New Body, New Body}
        Try
            Dim q As New CallbackQueue, body = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(1)
            q.AddCallback(1, New V(1, 0, 0))
            q.AddCallback(1, New V(2, 0, 0))
            q.ProcessNext()
            Assert.Equal(2.0, body.KLDOPPGCACAPHNEAAEJNLJGALKEGLCLABGEI.X)
            q.ProcessNext()
            Assert.Equal(1.0, body.KLDOPPGCACAPHNEAAEJNLJGALKEGLCLABGEI.X)
            q.Reset()
            Assert.Equal(1UL, q.CreateEntry().ID)
        Finally
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = saved
        End Try
    End Sub

    Private Shared Sub Near(expected As Double(), actual As Double())
        For i = 0 To expected.Length - 1 : Assert.Equal(expected(i), actual(i), 4) : Next
    End Sub
End Class
