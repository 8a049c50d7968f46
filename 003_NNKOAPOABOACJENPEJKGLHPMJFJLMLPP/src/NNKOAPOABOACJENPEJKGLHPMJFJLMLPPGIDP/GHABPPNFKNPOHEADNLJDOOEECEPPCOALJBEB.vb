Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' A 2D sample point (x, y) as the regression helpers in TKGPDD… read it.
    Public Structure GHABPPNFKNPOHEADNLJDOOEECEPPCOALJBEB
        Public X As Double
        Public Y As Double
    End Structure
End Namespace
