' Parses a semicolon-separated list of key=value pairs into a new planet record of the outer
' class's nested type. Each pair's value is trimmed and stripped of matching quotes, then the
' lower-cased key picks which field to set, and unknown keys are ignored. SMA and ECC are kept
' aside so that an orbit radius can be derived after the loop when none was given. The name
' resolves to a planet index, which is checked at the end, and a record is returned in both
' outcomes.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP


    Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM

        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> Public Function ParsePlanetData(ByVal fdata As String) As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
            Dim ECN As New DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CAOOAPAKELIKIIBNPFJIBKGICEGDBJBKGNMH
            Dim TFI As Double
            Dim FJF As Array
            Dim ALDC As Integer
            Dim LODO As Double
            Dim CHAR_PODO As Array
            Dim CODI As String


            'Type=1;Name=Amos;SMA=199.5;DIA=40;MASS=42.3;ECC=0.25;INC=5;LODE=0;VODE=180;ROTRATE=100;ROTINC=45;AXIALTILT=0;Mineralogy=Cerberun;Atmosphere=Euphoric Dioxide;SurfaceDescription=bluish with white clouds;TexturePath=FaceMaps\Macedon.dds;Population=0;Military=0;EconSource=0;EconType=0;TechLevel=7;PoliticsType=0;Provinces=0;Cities=0;Destroyed=0;DestroyPlayer=0;DestroyTerrorist=0;DestroyArtifacts=0;DestroyStation=0;Build=0;Population_Max=0;Military_Max=0;Effeciency_Soldier=50;Effeciency_Offense=50;Effeciency_Defense=50;Offense_Hp=1000;Defense_Hp=1000;Offense_FireRate=1000;Defense_FireRate=0;Red_Alert=0;Orange_Alert=0;Yellow_Alert=0;Green_Alert=1


            FJF = fdata.Split(";"c)
            For ALDC = 0 To FJF.GetUpperBound(0)
                ' Empty pieces from doubled or trailing semicolons are skipped.
                If FJF(ALDC) <> "" Then
                    CHAR_PODO = FJF(ALDC).ToString.Split("="c)
                    ' A key without "=" or with more than one "=" gets an empty value but still
                    ' goes through the Select.
                    If CHAR_PODO.GetUpperBound(0) = 1 Then
                        CODI = CHAR_PODO(1).ToString.Trim(" ")
                        ' Quotes are stripped only when both ends carry the same kind, so 'Amos'
                        ' becomes Amos.
                        If CODI.StartsWith("'") And CODI.EndsWith("'") Then CODI = CODI.Trim("'").Trim(" ")
                        If CODI.StartsWith("""") And CODI.EndsWith("""") Then CODI = CODI.Trim(Chr(34)).Trim(" ")
                        ''↑ REMOVE OPTIONAL QUOTE MARKS
                    Else : CODI = ""
                    End If
                    Select Case CHAR_PODO(0).ToString.ToLower.Trim(" ")
                        Case "name"
                            ECN.Name = CODI
                            ' The looked-up index is validated only after every pair has been
                            ' read.
                            ECN.PlanetIndex = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.gPLANETINDEXOF(CODI)
                        Case "sma"
                            ' SMA and ECC stay in locals, so they can be combined no matter where
                            ' they appear in the string.
                            TFI = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToDouble(CODI, 0)
                        Case "ecc"
                            LODO = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToDouble(CODI, 0)
                        Case "orbitradius", "dist"
                            ECN.OrbitRadius = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToDouble(CODI, 0)


                        Case "moon"
                            ECN.ParentMoon = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToOurySucks(CODI)
                        Case "orbit"
                            ECN.ParentPlanet = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToOurySucks(CODI)
                        Case "star", "parentstar"
                            ECN.ParentStar = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToOurySucks(CODI)
                        Case "ds", "rl"
                            ECN.DisplaySize = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToOurySucks(CODI)
                        Case "type"
                            ECN.PlanetType = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ConvertToOurySucks(CODI)
                    End Select
                End If
            Next

            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.IsValidIndex(ECN.PlanetIndex) Then
                ' An explicit orbitradius or dist wins, and both values must be positive. With
                ' SMA=199.5 and ECC=0.25, the radius is (199.5+0.25)/2 = 99.875 plus the radius of
                ' the planet at the resolved index.
                If ECN.OrbitRadius = 0D AndAlso (TFI > 0D And LODO > 0D) Then ECN.OrbitRadius = (TFI + LODO) / 2.0 + DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.gPlanets(ECN.PlanetIndex).Radius
                Return ECN
            Else
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LogError("PlDat: No valid Planet", Nothing)
                ' A bad name still returns a record with its parsed fields set, but its index is
                ' forced to 0.
                ECN.PlanetIndex = 0
                Return ECN
            End If
        End Function

    End Class
End Namespace
