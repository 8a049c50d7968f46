Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' Kochanek-Bartels key parameters: tension, continuity and bias, in the order the spline reads them.
    Public Structure JGGGEOCLOAIKOIECGNDKNJAHNCOANHGHOPLL
        Public FFLIHEOPPNMIKNFEEELINLHHDBNEMGKBLPLM As Double
        Public IIOAIGEKFLNAKENIKDOAAHOFGLLLKAFNAJIA As Double
        Public FIAHPOFOPGIEHGHKFNDLKGMFEPCLGGAONOCN As Double
    End Structure
End Namespace
