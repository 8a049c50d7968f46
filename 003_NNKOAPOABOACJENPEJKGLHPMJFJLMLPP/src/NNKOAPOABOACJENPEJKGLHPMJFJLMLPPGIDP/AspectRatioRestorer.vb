Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class AspectRatioRestorer

    ''' <summary>
    ''' The screen dimmer.
    ''' </summary>
    Public OmniDimmer As GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    Private isEnabled As Boolean

    ''' <summary>
    ''' Creates a new AspectRatioRestorer.
    ''' </summary>
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        OmniDimmer = New GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI
        OmniDimmer.ACJBBMJGMHCCMCMMCFMBFANDAPOHAPDOIEMG(True)
        OmniDimmer.ABFJMLNOBMJJPBFEDLJMNLPMNPBGEEMLKJHJ(NFBGKEPJEOOLGPKCKIMFJLPNNJLGKPADMHFM.AKCNDFELLIALOJGDPGJMPGPIDNLFFPDGAGKD.Constant)
        OmniDimmer.LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(0.7F)


        ' The flag starts False, whatever state the dimmer is in after setup.
        isEnabled = False

    End Sub

    ''' <summary>
    ''' Gets or sets whether or not the dimmer is enabled.
    ''' </summary>
    Public Property OmniDimmerEnabled As Boolean
        Get
            Return isEnabled
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored before the dimmer call, so the getter reports the requested value
            ' even if the call fails.
            isEnabled = value
            If isEnabled Then
                OmniDimmer.BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
            Else
                OmniDimmer.LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
            End If
        End Set

    End Property

    ''' <summary>
    ''' Sets whether or not the renderers are enabled.
    ''' </summary>
    Public WriteOnly Property RenderersEnabled As Boolean
        Set(ByVal value As Boolean)
            ' This leaves the isEnabled field alone, so OmniDimmerEnabled reports only the dimmer state.
            If value Then
                OmniDimmer.ENHNGBCDIIADPOIFICMCBIIBLBPHACPNLJDG()
            Else
                OmniDimmer.PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
            End If
        End Set
    End Property

    Public Sub StabilizeEngine()
        OmniDimmer.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub

End Class
End Namespace
