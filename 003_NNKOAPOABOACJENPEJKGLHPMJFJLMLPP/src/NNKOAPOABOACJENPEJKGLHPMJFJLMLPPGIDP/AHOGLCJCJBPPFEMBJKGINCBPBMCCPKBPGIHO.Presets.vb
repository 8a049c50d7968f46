' Builds KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB records in three ways and hands each one, with its
' index, to PJLPBEGALNDPAPGPJJFIKOBAOPKAHFOHGHKJ. The settings overload reads each field by key
' through GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI and converts the text with
' AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN or CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB. A field keeps its
' default when its value is unusable. The explicit overload copies its arguments straight in, with
' no parsing and no gate. LOADSUN settles on a kind, sometimes from the name of the existing entry
' HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index), and derives the record's range from that entry's
' JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK. The settings overload and LOADSUN are gated by
' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF with different arguments and opposite sense.
Imports System.Runtime.CompilerServices
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class AHOGLCJCJBPPFEMBJKGINCBPBMCCPKBPGIHO
    ''' <summary>
    ''' Fills a fresh record from the settings text only when
    ''' IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2136) returns False. Each optional field starts at a
    ''' default that a usable parsed value replaces.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub LOADPLANET(ByVal index As Integer, ByVal settings As String)
        If Not IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2136) Then
            Dim the As Single

            Dim tempStats As KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB
            tempStats = New KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB()

            ' Default of 500, kept whenever the parsed value below is 0 or negative.
            tempStats.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = 500

            Dim sphereMesh As Integer

            ' CInt rounds to the nearest integer, with halves going to even, so 2.5 becomes 2.
            sphereMesh = CInt(AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128870), 0)))
            If sphereMesh > 0 Then
                tempStats.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = sphereMesh
            End If

            tempStats.JOIDFOCIJINPFBPJFBDOLBAOCBPCGDCCJDKH = 1.0F

            ' CSng keeps fractional values, so a scale of 2.5 stays 2.5.
            the = CSng(AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128884), 0)))
            ' The scale read above is applied only when the lookup under a different key is
            ' non-empty and the scale is zero or more. Otherwise the 1.0 default stays.
            If Not GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128906), 0) = "" Then
                If the >= 0 Then
                    tempStats.JOIDFOCIJINPFBPJFBDOLBAOCBPCGDCCJDKH = the
                End If
            End If
            ' Stored as the raw looked-up text, with no conversion.
            tempStats.MILLLBDALHMMMJEIPJPLBDMCNEMKBMMFAFNH = GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128928), 0)
            tempStats.IJAGMJHNDCGJDEJJCPIPENIDLHANENFACINB = 1.0F
            Dim other2 As String
            Dim other As Single = CSng(AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128952), 0)))
            ' Same rule as the scale above: a non-empty second key and a non-negative value are
            ' both needed, else 1.0 remains.
            If Not GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128970), 0) = "" Then
                If other >= 0 Then
                    tempStats.IJAGMJHNDCGJDEJJCPIPENIDLHANENFACINB = other
                End If
            End If
            tempStats.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128988), 0), 0)
            tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ = CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(128998), 0), 0)

            ' Both branches end with DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE = centre − half-width
            ' and OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI = centre + half-width. For example, centre
            ' 20 and half-width 5 give 15 and 25. If either is 0 or below, the bounds are read
            ' directly instead.
            If tempStats.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK > 0.0R And tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ > 0.0R Then
                tempStats.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE = tempStats.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK - tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ
                tempStats.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI = tempStats.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK + tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ
            Else
                tempStats.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE = CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129018), 0), 0)
                tempStats.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI = CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129034), 0), 0)
                ' Recovers the half-width and then the centre. Bounds 10 and 30 give a half-width
                ' of 10 and a centre of 20. The centre line must come second because it uses the
                ' half-width just computed.
                tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ = (tempStats.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI - tempStats.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE) / 2.0R
                tempStats.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK = tempStats.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI - tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ
            End If

            tempStats.NOLCAAIGCMMHFCODKHIGODJHHDBIKCHDJCAA = ""
            tempStats.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF = 1.0R
            other2 = GMLFLBLJGHIMOHHIOHANLAOOPFEEPCGGKNDI(settings, KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129050), 0)
            ' When BCKIFLGGNIFHBKAAOJJJNPGHKNNNMOPKOOAL accepts the text, the value is used
            ' directly if it is non-negative. Otherwise the CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB
            ' result is divided by the half-width, so 50 with a half-width of 10 gives 5. A zero
            ' half-width makes this Double division give infinity or NaN rather than throw.
            If BCKIFLGGNIFHBKAAOJJJNPGHKNNNMOPKOOAL(other2) Then
                Dim other3 As Single = CSng(AADFJGLPHDNOFPCEPEAICBPNGPIJADGHKBEN(other2))
                If other3 >= 0 Then
                    tempStats.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF = other3
                End If
            Else
                Dim other3 As Double = CLCCKLILGLGJECHONBBIEHIIAOCJHPDBJLAB(other2, 0)
                tempStats.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF = other3 / tempStats.NFAEJAPMFDFEPDFJEOBINMPAALCLCDDFIAFJ
            End If

            ' The only handoff in this overload; when the gate blocks, nothing is passed on.
            PJLPBEGALNDPAPGPJJFIKOBAOPKAHFOHGHKJ(index, tempStats)
        End If
    End Sub
    ''' <summary>
    ''' Takes the bounds and model as given, with no gate. The centre and half-width are left unset,
    ''' and AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF is 0.0 rather than the 1.0 default of the settings
    ''' overload.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub LOADPLANET(ByVal index As Integer, ByVal name As String, ByVal minimum As Double, ByVal maximum As Double, ByVal model As Integer)
        Dim tempStats As KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB
        tempStats = New KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB()


        tempStats.NOLCAAIGCMMHFCODKHIGODJHHDBIKCHDJCAA = ""

        tempStats.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = model

        tempStats.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE = minimum
        tempStats.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI = maximum
        ' Lower-cased with the current culture; a Nothing name throws NullReferenceException here.
        tempStats.DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG = name.ToLower
        tempStats.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF = 0.0R
        tempStats.JOIDFOCIJINPFBPJFBDOLBAOCBPCGDCCJDKH = 1.0F
        tempStats.IJAGMJHNDCGJDEJJCPIPENIDLHANENFACINB = 1.0F

        PJLPBEGALNDPAPGPJJFIKOBAOPKAHFOHGHKJ(index, tempStats)
    End Sub
    ''' <summary>
    ''' Runs only when IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2140) returns True, the opposite sense
    ''' to the settings overload.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub LOADSUN(ByVal index As Integer, ByVal kind As String, ByVal minimum As Double, ByVal maximum As Double)
        If IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2140) Then
            kind = kind.ToLower()

            Dim ss As KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB
            ss = New KIHFDCDLPFCFJOFBPLBHIKDHPKPOHHJIAKMB()

            ' For this one kind, the real kind is picked from the lower-cased Name of entry
            ' HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index), with a fallback when no name matches.
            ' That entry is read before ss is handed over at the end.
            If kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129056) Then
                Dim temper As String = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).Name.ToLower
                If temper = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129074) Then
                    kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129090)
                ElseIf temper = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129106) Then
                    kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129124)
                ElseIf temper = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129142) Then
                    kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129154)
                ElseIf temper = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129166) Then
                    kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129182)
                ElseIf temper = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129198) Then
                    kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129216)
                Else
                    kind = KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129234)
                End If
            End If

            ' Lowered again so that kinds substituted from lookups compare the same way. This sets
            ' the model number by kind, and unmatched kinds get 200. One case reports through
            ' GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP and leaves before any record is passed on.
            Select Case kind.ToLower
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129244)
                    ss.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = 1000
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129260)
                    ss.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = 500
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129278)
                    ss.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = 400
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129296)
                    ss.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = 400
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129312)
                    EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129328))
                    Exit Sub
                Case Else
                    ss.IMCMOGJNGGCGBLFPFJKEHJCMACIDMICFBOEP = 200
            End Select

            ' This match compares kind without lowering it. Two kinds scale the entry's centre: a
            ' centre of 10 gives 20 to 30 for the first and 30 to 50 for the second. Any other
            ' kind leaves the bounds unset and stores the kind text instead.
            Select Case kind
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129386)
                    ss.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE = 2.0R * HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                    ss.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI = 3.0R * HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                Case KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(129396)
                    ss.DMLCIDMAHEPDCPNENPBPPJDABPAIMAJBJBJE = 3.0R * HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                    ss.OFMEECOEANOGCLBJNECAFLBOCDGPEDFEIEEI = 5.0R * HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(index).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                Case Else
                    ss.NOLCAAIGCMMHFCODKHIGODJHHDBIKCHDJCAA = kind
            End Select

            ' The same fixed values as the explicit LOADPLANET overload.
            ss.AEFODIGMKHDPBHFAEGJBJHNJINKGBPPEDAKF = 0.0R
            ss.JOIDFOCIJINPFBPJFBDOLBAOCBPCGDCCJDKH = 1.0F
            ss.IJAGMJHNDCGJDEJJCPIPENIDLHANENFACINB = 1.0F

            PJLPBEGALNDPAPGPJJFIKOBAOPKAHFOHGHKJ(index, ss)
        End If
    End Sub
End Class
End Namespace
