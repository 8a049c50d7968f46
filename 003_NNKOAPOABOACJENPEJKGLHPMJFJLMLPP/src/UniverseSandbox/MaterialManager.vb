' Wraps a TrueVision3D material factory so the rest of the program can create, copy, recolour and
' fade materials, which are passed around as integer handles. The constructor makes one factory,
' and every method reads or writes materials through it. CloneMaterial builds on CreateMaterial
' and CopyMaterial. The colour setters write the ambient, emissive, specular and diffuse channels
' in a fixed order, so a later write to a channel replaces an earlier one. Several methods run
' their body only when a numbered flag check returns the value they test for; otherwise they leave
' the material unchanged.
Imports MTV3D65
Namespace UniverseSandbox
Public Class MaterialManager
    ''' <summary>
    ''' The single factory behind every handle this class accepts or returns; it is created once in
    ''' the constructor and never replaced.
    ''' </summary>
    Private MaterialFactory As TVMaterialFactory
    Public Sub New()
        ' This static call runs before the factory is constructed, so it must not rely on
        ' MaterialFactory being set.
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        MaterialFactory = New TVMaterialFactory
    End Sub
    Public Sub ReleaseMaterial(ByVal material As Integer)

    End Sub

    ''' <summary>
    ''' Makes a fresh handle and copies the source into it. If CopyMaterial's flag check blocks the
    ''' copy, the caller still gets a new material, but it keeps the factory's defaults.
    ''' </summary>
    Public Function CloneMaterial(ByVal source As Integer) As Integer
        Dim r As Integer = CreateMaterial()
        CopyMaterial(source, r)
        Return r
    End Function
    ''' <summary>
    ''' An empty name, which is also the default, selects the factory's unnamed overload; any other
    ''' string goes to the named overload.
    ''' </summary>
    Public Function CreateMaterial(Optional ByVal name As String = "") As Integer
        If name <> "" Then
            Return MaterialFactory.CreateMaterial(name)
        Else
            Return MaterialFactory.CreateMaterial
        End If
    End Function
    ''' <summary>
    ''' Copies opacity, power and all four colour channels from source to target. The copy happens
    ''' only when the flag check returns False, the opposite test from the other gated methods here.
    ''' </summary>
    Public Sub CopyMaterial(ByVal source As Integer, ByVal target As Integer)
        'COLOR CHANGE
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1192) = False Then
            Dim AMB, DIF, EM, SPEC As TV_COLOR

            ' Every value is read from the source before any write, so the copy still works when
            ' source and target are the same handle.
            Dim op As Single = MaterialFactory.GetOpacity(source)
            Dim spower As Single = MaterialFactory.GetPower(source)

            AMB = MaterialFactory.GetAmbient(source)
            DIF = MaterialFactory.GetDiffuse(source)
            EM = MaterialFactory.GetEmissive(source)
            SPEC = MaterialFactory.GetSpecular(source)

            MaterialFactory.SetPower(target, spower)
            MaterialFactory.SetOpacity(target, op)
            MaterialFactory.SetAmbient(target, AMB.r, AMB.g, AMB.b, AMB.a)
            MaterialFactory.SetEmissive(target, EM.r, EM.g, EM.b, EM.a)
            MaterialFactory.SetSpecular(target, SPEC.r, SPEC.g, SPEC.b, SPEC.a)
            MaterialFactory.SetDiffuse(target, DIF.r, DIF.g, DIF.b, AMB.a)
        End If
    End Sub
    Public Sub SetAmbientColor(ByVal material As Integer, ByVal c As TV_COLOR, ByVal op As Single)
        MaterialFactory.SetAmbient(material, c.r, c.g, c.b, op)
    End Sub
    Public Sub SetOpacity(ByVal material As Integer, ByVal op As Single)
        MaterialFactory.SetOpacity(material, op)
    End Sub
    ''' <summary>
    ''' Runs each colour channel through ColorTools.ApplyTransparency and writes the results back.
    ''' Opacity and power are left as they were.
    ''' </summary>
    Public Sub FadeMaterial(ByVal material As Integer, ByVal transp As Single)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1196) = True Then

            Dim AMB, DIF, EM, SPEC As TV_COLOR

            AMB = MaterialFactory.GetAmbient(material)
            DIF = MaterialFactory.GetDiffuse(material)
            EM = MaterialFactory.GetEmissive(material)
            SPEC = MaterialFactory.GetSpecular(material)

            AMB = ColorTools.ApplyTransparency(AMB, transp)

            DIF = ColorTools.ApplyTransparency(DIF, transp)
            EM = ColorTools.ApplyTransparency(EM, transp)
            SPEC = ColorTools.ApplyTransparency(SPEC, transp)

            MaterialFactory.SetAmbient(material, AMB.r, AMB.g, AMB.b, AMB.a)
            MaterialFactory.SetEmissive(material, EM.r, EM.g, EM.b, EM.a)
            MaterialFactory.SetSpecular(material, SPEC.r, SPEC.g, SPEC.b, SPEC.a)
            MaterialFactory.SetDiffuse(material, DIF.r, DIF.g, DIF.b, AMB.a)
        End If
    End Sub

    ''' <summary>
    ''' Keeps each channel's RGB and overwrites every alpha, plus opacity and power, with transp.
    ''' For example, transp 0.3 puts 0.3 into all six of those values.
    ''' </summary>
    Public Sub SetMaterialTransparency(ByVal material As Integer, ByVal transp As Single)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1200) = True Then
            Dim AMB, DIF, EM, SPEC As TV_COLOR

            ' The current colours are read first so their RGB parts survive the writes below.
            AMB = MaterialFactory.GetAmbient(material)
            DIF = MaterialFactory.GetDiffuse(material)
            EM = MaterialFactory.GetEmissive(material)
            SPEC = MaterialFactory.GetSpecular(material)

            MaterialFactory.SetOpacity(material, transp)
            MaterialFactory.SetPower(material, transp)
            MaterialFactory.SetAmbient(material, AMB.r, AMB.g, AMB.b, transp)
            MaterialFactory.SetEmissive(material, EM.r, EM.g, EM.b, transp)
            MaterialFactory.SetSpecular(material, SPEC.r, SPEC.g, SPEC.b, transp)
            MaterialFactory.SetDiffuse(material, DIF.r, DIF.g, DIF.b, transp)
        End If
    End Sub
    ''' <summary>
    ''' Sets ambient, emissive and diffuse to the pale green (0.5, 1, 0.5) and specular to 0.01, all
    ''' with alpha 0.1. Power is not changed. There is no flag gate here.
    ''' </summary>
    Public Sub SetGreenGlowMaterial(ByVal material As Integer)
        Dim MatAMB, MatDIF, MatEM, MatSPEC As Single
        MatAMB = 0
        Dim MatPOWER As Single
        MatPOWER = 0.05
        Dim MatSPECULAR As Single = 0.01

        Dim Opacity As Single = 0.1

        Dim MatRED As Single = 0.5
        Dim MatGREEN As Single = 1.0
        Dim MatBLUE As Single = 0.5

        MaterialFactory.SetAmbient(material, MatRED, MatGREEN, MatBLUE, Opacity)
        MaterialFactory.SetEmissive(material, MatRED, MatGREEN, MatBLUE, Opacity)
        MaterialFactory.SetSpecular(material, MatSPECULAR, MatSPECULAR, MatSPECULAR, Opacity)
        MaterialFactory.SetDiffuse(material, MatRED, MatGREEN, MatBLUE, Opacity)
    End Sub

    Public Sub SetDissolveMaterial(ByVal material As Integer)
        Dim MatAMB, MatDIF, MatEM, MatSPEC As Single
        MatAMB = 0
        Dim MatPOWER As Single
        MatPOWER = 0.05
        Dim MatSPECULAR As Single = 0.01

        'Dissolve Strength
        Dim Opacity As Single = 0.55

        ' This ambient write is overwritten by the final SetAmbient below, so the ambient ends up
        ' white at alpha 0.55.
        MaterialFactory.SetAmbient(material, 0, 0, 0, Opacity)
        MaterialFactory.SetEmissive(material, 1, 1, 1, Opacity)
        MaterialFactory.SetSpecular(material, MatSPECULAR, MatSPECULAR, MatSPECULAR, Opacity)
        MaterialFactory.SetDiffuse(material, 1, 1, 1, Opacity)
        MaterialFactory.SetAmbient(material, 1, 1, 1, Opacity)
    End Sub
    Public Sub SetFaintDissolveMaterial(ByVal material As Integer)
        Dim MatAMB, MatDIF, MatEM, MatSPEC As Single
        MatAMB = 0
        Dim MatPOWER As Single
        MatPOWER = 0.05
        Dim MatSPECULAR As Single = 0.01

        'Dissolve Strength
        Dim Opacity As Single = 0.2

        ' As in SetDissolveMaterial, the last ambient write wins, leaving a white ambient at the
        ' fainter alpha 0.2.
        MaterialFactory.SetAmbient(material, 0, 0, 0, Opacity)
        MaterialFactory.SetEmissive(material, 1, 1, 1, Opacity)
        MaterialFactory.SetSpecular(material, MatSPECULAR, MatSPECULAR, MatSPECULAR, Opacity)
        MaterialFactory.SetDiffuse(material, 1, 1, 1, Opacity)
        MaterialFactory.SetAmbient(material, 1, 1, 1, Opacity)
    End Sub
    ''' <summary>
    ''' CustomAmbPower is used as the alpha of every channel. A CustomPower above zero switches the
    ''' material to emissive-only colour.
    ''' </summary>
    Public Sub SetColorMaterial(ByVal material As Integer, ByVal color As ShaderColor, ByVal CustomPower As Single, Optional ByVal transp As Single = 1.0, Optional ByVal CustomAmbPower As Single = 1.0)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1204) = True Then
            Dim MatAMB, MatDIF, MatEM, MatSPEC As Single
            MatAMB = 0
            Dim MatPOWER As Single
            MatPOWER = 0.05
            Dim MatSPECULAR As Single = 0.01

            ' These defaults are written first; the colour writes that follow replace the ambient
            ' and diffuse values.
            MaterialFactory.SetAmbient(material, MatAMB, MatAMB, MatAMB, CustomAmbPower)
            MaterialFactory.SetEmissive(material, MatPOWER, MatPOWER, MatPOWER, CustomAmbPower)
            MaterialFactory.SetSpecular(material, MatSPECULAR, MatSPECULAR, MatSPECULAR, CustomAmbPower)

            ' transp is clamped to at most 1. A value below 1 scales only the red channel before
            ' conversion, so r 0.8 with transp 0.5 becomes 0.4.
            If transp > 1 Then transp = 1
            Dim colorFinal As TV_COLOR
            If transp <> 1.0 Then
                color.r = color.r * transp
                colorFinal = color.ToAscColor
            Else
                colorFinal = color.ToAscColor
            End If

            MaterialFactory.SetDiffuse(material, colorFinal.r, colorFinal.g, colorFinal.b, CustomAmbPower)
            ' MatAMB is 0, so this write always sets a black ambient.
            MaterialFactory.SetAmbient(material, colorFinal.r * MatAMB, colorFinal.g * MatAMB, colorFinal.b * MatAMB, CustomAmbPower)
            ' In the glow case emissive takes the colour times CustomPower, so r 0.6 with power 2
            ' gives 1.2, and diffuse and ambient are zeroed so only the emission shows.
            If CustomPower > 0.0 Then
                MaterialFactory.SetEmissive(material, colorFinal.r * CustomPower, colorFinal.g * CustomPower, colorFinal.b * CustomPower, CustomAmbPower)
                MaterialFactory.SetDiffuse(material, 0, 0, 0, CustomAmbPower)
                MaterialFactory.SetAmbient(material, 0, 0, 0, CustomAmbPower)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one colour, alpha included, to diffuse, ambient and emissive. Specular and power are
    ''' left untouched.
    ''' </summary>
    Public Sub SetFlatColor(ByVal material As Integer, ByVal color As TV_COLOR)
        MaterialFactory.SetDiffuse(material, color.r, color.g, color.b, color.a)
        MaterialFactory.SetAmbient(material, color.r, color.g, color.b, color.a)
        MaterialFactory.SetEmissive(material, color.r, color.g, color.b, color.a)
    End Sub
    ''' <summary>
    ''' Works like SetColorMaterial but takes a ready TV_COLOR with no transparency step, and writes
    ''' alpha 1.0 everywhere except the zeroed diffuse and ambient in the glow case, which get alpha
    ''' 0.
    ''' </summary>
    Public Sub SetSolidColorMaterial(ByVal material As Integer, ByVal color As TV_COLOR, ByVal CustomPower As Single)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1208) = True Then
            Dim MatAMB, MatDIF, MatEM, MatSPEC As Single
            MatAMB = 0
            Dim MatPOWER As Single
            MatPOWER = 0.05
            Dim MatSPECULAR As Single = 0.01

            MaterialFactory.SetAmbient(material, MatAMB, MatAMB, MatAMB, 1.0)
            MaterialFactory.SetEmissive(material, MatPOWER, MatPOWER, MatPOWER, 1.0)
            MaterialFactory.SetSpecular(material, MatSPECULAR, MatSPECULAR, MatSPECULAR, 1.0)
            MaterialFactory.SetDiffuse(material, color.r, color.g, color.b, 1.0)
            MaterialFactory.SetAmbient(material, color.r * MatAMB, color.g * MatAMB, color.b * MatAMB, 1.0)
            If CustomPower > 0.0 Then
                MaterialFactory.SetEmissive(material, color.r * CustomPower, color.g * CustomPower, color.b * CustomPower, 1.0)
                MaterialFactory.SetDiffuse(material, 0, 0, 0, 0.0)
                MaterialFactory.SetAmbient(material, 0, 0, 0, 0.0)
            End If
        End If
    End Sub
    Public Sub DeleteAllMaterials()
        ' Removes every material in the factory in one call instead of releasing handles one by
        ' one.
        MaterialFactory.DeleteAllMaterials()
    End Sub

End Class
End Namespace
