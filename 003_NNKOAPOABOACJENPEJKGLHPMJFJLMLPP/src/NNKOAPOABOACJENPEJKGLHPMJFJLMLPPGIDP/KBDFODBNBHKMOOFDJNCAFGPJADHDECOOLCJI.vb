Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' The display: size of the drawing area, full-screen state and colour depth.
Public Class KBDFODBNBHKMOOFDJNCAFGPJADHDECOOLCJI
    Public ICCNLFFBCNMDEHIDBPNAKCOBJFBKALDNNKCM As Integer = 32
    Private mFullScreen As Boolean

    Private Function Area() As System.Drawing.Size
        If mFullScreen OrElse System.Windows.Forms.Application.OpenForms.Count = 0 Then Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size
        Return System.Windows.Forms.Application.OpenForms(0).ClientSize
    End Function

    Public Function IGCIDMALCNAPEHBDOELPGMBCFKMAHMGGMLPD() As Boolean
        Return mFullScreen
    End Function

    Public Sub LOHPFNIEHENEKPGIFDHDCJHDAPEHJHBLJJAI(ByVal fullScreen As Boolean)
        mFullScreen = fullScreen
    End Sub

    Public Function NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB() As Integer
        Return Math.Max(1, Area().Width)
    End Function

    Public Function NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD() As Integer
        Return Math.Max(1, Area().Height)
    End Function

    ' Width of the whole screen.
    Public Function FNANKDMFKACKMMCLFKPFMOIEGAFBICOKOKFO() As Integer
        Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
    End Function

    Public Function KHFOMHAGJHMNIDPAIDAMDOLJNHABOCMNDBBC() As Single
        Return CSng(NDKGOJIOAAJIAHJMFFFNPNAJFAMDIBIFHCIB() / NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD())
    End Function
End Class
End Namespace
