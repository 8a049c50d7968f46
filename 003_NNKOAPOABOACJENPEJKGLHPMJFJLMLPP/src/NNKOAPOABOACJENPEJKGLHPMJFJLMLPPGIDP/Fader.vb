' The readable-named fader that the other version's window files use, joined to the program's own
' fader (GLNFNBPP…); it stands outside any namespace, as its callers live in several.
Public Class Fader
    Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.GLNFNBPPMCMPCBBAPBMOPMHPALAGHAPPFKAI

    Public Sub FadeIn()
        BIOOFFDHIMEFKDMMIEJDNDKMILNKDDNJNHFN()
    End Sub

    Public Sub FadeOut()
        LBBMNGDPAJJLDOJCOOEMPDJBEANBLDFDLNIP()
    End Sub

    Public Sub Reset()
        PPBIPFEPBFHIDFKAKPKJJOFLFOJAJFLBIOLN()
    End Sub

    Public Function IsShown() As Boolean
        Return LOBMKGKFFLAPILFAABGNMNIPKLDCJLJPJEGK()
    End Function

    Public Function IsVisible() As Boolean
        Return BJPMHOGFMKBBCAMGOGKFMPNNOJHKEFEJHEKC()
    End Function

    Public Function GetOpacity() As Single
        Return OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
    End Function

    Public ReadOnly Property Value As Single
        Get
            Return OMGCKGEHJPKCEHKIPAIAENCBJGFFLOMGLMBL()
        End Get
    End Property

    Public Sub Update()
        If pending.HasValue AndAlso Date.Now >= startAt Then
            If pending.Value = FadeTypes.FadeMode.FadeIn Then FadeIn() Else FadeOut()
            pending = Nothing
        End If
        HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
    End Sub

    ' A mode set after SetDelay starts once the delay has passed (checked in Update).
    Private startAt As Date, pending As FadeTypes.FadeMode?
    Public Sub SetDelay(ByVal seconds As Single)
        startAt = Date.Now.AddSeconds(seconds)
    End Sub
    Public Sub SetSpeed(ByVal speed As Single)
        LILLEOPHGHOMGNEIOOIKPNOMBBCAOBBCHIHA(speed)
    End Sub
    Public Sub SetMode(ByVal mode As FadeTypes.FadeMode)
        pending = mode
    End Sub
End Class

Public Class FadeTypes
    Public Enum FadeMode
        FadeIn
        FadeOut
    End Enum
End Class
