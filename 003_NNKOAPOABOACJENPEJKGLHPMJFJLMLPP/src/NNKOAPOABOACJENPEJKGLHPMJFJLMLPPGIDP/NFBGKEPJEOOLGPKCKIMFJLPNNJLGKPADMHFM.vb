' Smoothed values of the view side, written from their callers: a number that moves toward its
' target on each update (NFBGKEPJ…), the 0..1 fader built on it (GLNFNBPP…), the shown time step (JJKADLJH…), a smoothed vector of
' three such numbers (KKMOHANO…), and the camera mode enum (GEHIBJNH…).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

        ' How the value follows its target: at once, at a constant rate, or easing in.
        Public Enum AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD
            None = 0
            Immediate = 1
            Smooth = 2
            Constant = 3
            Follow = 4
            Move = 5
        End Enum

        Public Min As Double = Double.MinValue
        Public Max As Double = Double.MaxValue
        Protected value As Double
        Protected target As Double
        Protected rate As Double = 5
        Protected mode As AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD = AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD.Smooth
        Protected valid As Boolean
        Protected changed As Boolean
        Private realTime As Boolean = True
        Private clock As Diagnostics.Stopwatch

        Public Function GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM() As Double
            Return value
        End Function

        Public Function NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL() As Double
            Return target
        End Function

        Public Function DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() As Boolean
            Return valid
        End Function

        ' True when the last update moved the value.
        Public Function ADCBLMPKDNHKPPAAPHKDEDNHOPHKNPAGAODE() As Boolean
            Return changed
        End Function

        Public Sub LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(ByVal speed As Double)
            rate = speed
        End Sub

        Public Sub ELBICHHHPOBKOFFCHMHNPOLINFNACJOLNIIE(ByVal m As AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD)
            mode = m
        End Sub

        ' True: steps follow the wall clock; False: each update counts as one 60th of a second.
        Public Sub ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(ByVal useClock As Boolean)
            realTime = useClock
        End Sub

        ' Limits: highest first, then lowest.
        Public Sub PCHHAOPOOBNECNPFNIDKCKDHBKAELPDFEPMH(ByVal highest As Double, ByVal lowest As Double)
            Min = lowest
            Max = highest
            target = Clamp(target)
        End Sub

        Public Sub DJMLOAONOAOIIMAKCPELCGBIBDDEHLGNMFMK(ByVal highest As Double, ByVal lowest As Double)
            PCHHAOPOOBNECNPFNIDKCKDHBKAELPDFEPMH(highest, lowest)
        End Sub

        ' Takes over another value's state: value, target, limits, rate and mode.
        Public Sub IBABHCOOOJCHNJGIEIDIMALNJIFONCOHMABF(ByVal other As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM)
            value = other.value : target = other.target : Min = other.Min : Max = other.Max
            rate = other.rate : mode = other.mode : valid = other.valid
        End Sub

        Private Function Clamp(ByVal v As Double) As Double
            Return Math.Max(Min, Math.Min(Max, v))
        End Function

        ' Sets value and target at once.
        Public Sub OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(ByVal v As Double)
            value = v
            target = v
            valid = True
        End Sub

        Public Sub HMHHDGLAJOALGAPIBJCBHGKKGCODAOJBGKGH(ByVal v As Double)
            OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v)
        End Sub

        Public Sub BFNLOGPPKILMLMBPOGHHHKGFKCECPOALEIHC(ByVal v As Double)
            NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(v)
        End Sub

        Public Sub NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(ByVal v As Double)
            NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(v)
        End Sub

        Public Sub NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(ByVal v As Double)
            If Not valid Then OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v) Else target = v
        End Sub

        ' New target kept inside Min..Max.
        Public Sub EGMBAAHHDOKEFMHCDCJFMAKCMMKLFEPCDEII(ByVal v As Double)
            NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(Clamp(v))
        End Sub

        ' Jumps to the target.
        Public Sub LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
            changed = value <> target
            value = target
        End Sub

        Protected Function StepTime() As Double
            If Not realTime Then Return 1 / 60
            If clock Is Nothing Then clock = Diagnostics.Stopwatch.StartNew() : Return 1 / 60
            Dim dt = clock.Elapsed.TotalSeconds
            clock.Restart()
            Return Math.Min(dt, 0.25)
        End Function

        Public Overridable Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            Dim dt = StepTime(), before = value
            Select Case mode
                Case AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD.None, AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD.Immediate
                    value = target
                Case AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD.Constant
                    Dim d = rate * dt
                    value = If(Math.Abs(target - value) <= d * 1.000001, target, value + Math.Sign(target - value) * d)
                Case Else
                    value += (target - value) * (1 - Math.Exp(-rate * dt))
                    If Math.Abs(target - value) <= 0.000001 * Math.Max(1, Math.Abs(target)) Then value = target
            End Select
            changed = value <> before
        End Sub
    End Class

    ' A 0..1 fader: shows or hides something gradually.
    Public Class GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        Inherits NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

        Public Sub New()
            Min = 0
            Max = 1
            valid = True
        End Sub

        Public Function OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL() As Single
            Return CSng(value)
        End Function

        Public Sub ABFJMLNOBMJJPBFEDLJMNLPMNPBGEEMLKJHJ(ByVal m As AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD)
            mode = m
        End Sub

        ' Fade in / fade out / toggle.
        Public Sub BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
            target = 1
        End Sub

        Public Sub LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            target = 0
        End Sub

        Public Sub HAMJHLPMHONLAAOJILNAOLFNMPPIOKIIKEJG()
            target = If(target > 0, 0, 1)
        End Sub

        ' Off at once.
        Public Sub PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            value = 0
            target = 0
        End Sub

        ' Restarts from 0 and fades in.
        Public Sub ENHNGBCDIIADPOIFICMCBIIBLBPHACPNLJDG()
            value = 0
            target = 1
        End Sub

        ' Visible at all / shown or showing / hiding or hidden / still moving.
        Public Function BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC() As Boolean
            Return value > 0
        End Function

        Public Function BDJPEENKKPCCLMFOACPMCBICKLBOEDEDMGCF() As Boolean
            Return value > 0
        End Function

        Public Function LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK() As Boolean
            Return target > 0
        End Function

        Public Function EMNNONEIOBNGNNIJGCBMJOCAFHLAICAHDNMI() As Boolean
            Return target > 0
        End Function

        Public Function MNCLLALBICOGCLKGLNDNNOMKBDPMILBJMHDE() As Boolean
            Return target <= 0
        End Function

        Public Function CCGDPGMINMBEOADCFHHDMFPIHIBFCNFPEAIF() As Boolean
            Return value <> target
        End Function
    End Class

    ' The time step as the time bar shows it: it eases toward the step last given, one update per read.
    Public Class JJKADLJHGEKEBFAMEFMFLHFACMMKJPIAJBDK
        Inherits NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

        Public Sub MHEEOKCCLBIGLCFNHJCHMMHAFJKCONIJMDIE(ByVal stepValue As Double)
            NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(stepValue)
        End Sub

        Public Function BCLDLHFJCBIGFCPEBKGIAALNDIPFGOHNNAIK() As Double
            HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            Return value
        End Function
    End Class

    ' A smoothed 3D vector: one smoothed number per axis.
    Public Class KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC
        Public NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK As New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public JAEEEHGCDNKDGMNKAMMOECALDLIFBGDPCIKJ As New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM
        Public LPHNPOELLOJGBJOCBJPNGDPJACBIAHGCHLPM As New NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM

        Private Function Axes() As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM()
            Return {NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK, JAEEEHGCDNKDGMNKAMMOECALDLIFBGDPCIKJ, LPHNPOELLOJGBJOCBJPNGDPJACBIAHGCHLPM}
        End Function

        Public Function OBEDJGNLIEANNKCIPJPBHFKLJOPAFHPHMDIJ() As DVector3
            Return New DVector3(NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), JAEEEHGCDNKDGMNKAMMOECALDLIFBGDPCIKJ.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM(), LPHNPOELLOJGBJOCBJPNGDPJACBIAHGCHLPM.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM())
        End Function

        Public Function NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL() As DVector3
            Return New DVector3(NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL(), JAEEEHGCDNKDGMNKAMMOECALDLIFBGDPCIKJ.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL(), LPHNPOELLOJGBJOCBJPNGDPJACBIAHGCHLPM.NOFAMBMHJHHPELKCOBJIHNPPPNMMBILGLGAL())
        End Function

        Public Function DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() As Boolean
            Return NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK.DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ()
        End Function

        Public Sub LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(ByVal speed As Double)
            For Each axis As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM In Axes() : axis.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(speed) : Next
        End Sub

        Public Sub ELBICHHHPOBKOFFCHMHNPOLINFNACJOLNIIE(ByVal m As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM.AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD)
            For Each axis As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM In Axes() : axis.ELBICHHHPOBKOFFCHMHNPOLINFNACJOLNIIE(m) : Next
        End Sub

        Public Sub ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(ByVal useClock As Boolean)
            For Each axis As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM In Axes() : axis.ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(useClock) : Next
        End Sub

        ' Value and target at once.
        Public Sub OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(ByVal v As DVector3)
            NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v.X)
            JAEEEHGCDNKDGMNKAMMOECALDLIFBGDPCIKJ.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v.Y)
            LPHNPOELLOJGBJOCBJPNGDPJACBIAHGCHLPM.OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v.Z)
        End Sub

        Public Sub BLCLLHGDOBOBBBHLPMFBOCPJLMFIADJFFMDE(ByVal v As DVector3)
            OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v)
        End Sub

        ' The point a move from the previously followed body starts at (ViewCamera.BANFPD…): the value eases on from
        ' where the view is toward the new target, so the point is taken only while there is no value yet.
        Public Sub NNFMLGPDFKFPMDNINPIIPPKKGHLMCEOICPAI(ByVal v As DVector3)
            If Not DKCLAFKAJDPHFHIKAEEAEMINHBDPLMEJDIBJ() Then OIDFMANNKINLGHBEDMLNOJAICNIGCMMNIGMM(v)
        End Sub

        Public Sub BFNLOGPPKILMLMBPOGHHHKGFKCECPOALEIHC(ByVal v As DVector3)
            NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(v)
        End Sub

        Public Sub IBABHCOOOJCHNJGIEIDIMALNJIFONCOHMABF(ByVal other As KKMOHANOKDBOFLFKFKCJJEHKDIKMJJKNPFOC)
            Dim mine = Axes(), theirs = other.Axes()
            For i = 0 To 2 : mine(i).IBABHCOOOJCHNJGIEIDIMALNJIFONCOHMABF(theirs(i)) : Next
        End Sub

        Public Sub NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(ByVal v As DVector3)
            NFJMHEEANDGIPKONFDCPGPLGMNNNIGFPBJJK.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(v.X)
            JAEEEHGCDNKDGMNKAMMOECALDLIFBGDPCIKJ.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(v.Y)
            LPHNPOELLOJGBJOCBJPNGDPJACBIAHGCHLPM.NABHGMKGAGLDHOBLEOKGGHBBHAHLAACHGOKI(v.Z)
        End Sub

        Public Sub LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK()
            For Each axis As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM In Axes() : axis.LMLEDBPPJMNPJPCGNNBFCFDPDLCLDAKCOGMK() : Next
        End Sub

        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            For Each axis As NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM In Axes() : axis.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL() : Next
        End Sub
    End Class

    ' The camera's per-frame step (ViewCamera.Update) takes 1 = the saved free point, 2 = the followed body, 3 = the pair view
    ' (the two-body framing sets DepthRender).
    Public Enum GEHIBJNHFHNMMDHKEHOJGIIFNGIJHHFONBND
        Free = 1
        Target
        Tracking
        Stable
        ChasePlanet
        FlashRender
        DepthRender = Tracking
    End Enum
End Namespace
