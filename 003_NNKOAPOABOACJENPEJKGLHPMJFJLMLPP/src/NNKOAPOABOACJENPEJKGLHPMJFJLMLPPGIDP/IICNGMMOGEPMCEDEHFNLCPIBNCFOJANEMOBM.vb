' One key point of a spline/timeline track (PILCJL…): position, tension-continuity-bias at its start and end,
' the length of the segment that starts at it, the length up to it, and the speed and acceleration there.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class IICNGMMOGEPMCEDEHFNLCPIBNCFOJANEMOBM
    Public HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM As VectorMath.DVector3
    ' Parameters used when the point starts a segment (MCPILI…) and when it ends one (KDKLKI…).
    Public MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL, KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ As JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL
    Public LMEDLKAFEGFLLIBFNMPGFFACOHLKKMIJENMC, GADJBPKLNJOKHJGKFLMJMNFJHJFGHNMBHKPJ, GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI, OEDOCCADDBAJCMFNLCFFNLFFHFGEFAMAIDID As Double
    ' Kind of entry for tracks that hold events rather than places.
    Public Kind As String = ""

    Public Sub New(ByVal position As VectorMath.DVector3)
        HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = position
    End Sub

    Public Sub New(ByVal type As String)
        Kind = type
    End Sub

    Public Sub New(ByVal type As String, ByVal t As Double, ByVal y As Single, ByVal z As Single)
        Kind = type
        HDHLLGEMDMDKPOHBAHACMCMDEEJNPGPMKGLM = New VectorMath.DVector3(t, y, z)
    End Sub

    ' Keeps tension, continuity and bias within -1..1, the range the curve is defined for.
    Public Sub ACAOJOMOKPFENFLDJONHGNKMFEFFFPADPBOE()
        MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL = Limit(MCPILIELAODFGCCONMGKIDCAODIBBMIKKOJL)
        KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ = Limit(KDKLKILIIGDMNDGKMEIACBFAIKJMPAAHOLMJ)
    End Sub

    Private Shared Function Limit(ByVal p As JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL) As JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL
        p.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM = Math.Max(-1, Math.Min(1, p.FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM))
        p.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA = Math.Max(-1, Math.Min(1, p.IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA))
        p.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN = Math.Max(-1, Math.Min(1, p.FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN))
        Return p
    End Function
End Class
End Namespace
