' What the activation form names and the first commit lacks, written from its calls.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Namespace UI
' A colour as hue, saturation and luminance (0..1), from and back to a screen colour.
Public Structure HslColor
    Public Hue, Saturation, Luminance As Single
    Public Sub New(ByVal c As Color)
        Hue = c.GetHue() / 360.0F
        Saturation = c.GetSaturation()
        Luminance = c.GetBrightness()
    End Sub
    Public Function ToColor() As Color
        Dim q = If(Luminance < 0.5F, Luminance * (1 + Saturation), Luminance + Saturation - Luminance * Saturation)
        Dim p = 2 * Luminance - q
        Dim f = Function(t As Single) As Integer
                    t = t - CSng(Math.Floor(t))
                    Dim v = If(t < 1 / 6.0F, p + (q - p) * 6 * t, If(t < 0.5F, q, If(t < 2 / 3.0F, p + (q - p) * (2 / 3.0F - t) * 6, p)))
                    Return CInt(Math.Max(0, Math.Min(255, Math.Round(v * 255))))
                End Function
        Return Color.FromArgb(f(Hue + 1 / 3.0F), f(Hue), f(Hue - 1 / 3.0F))
    End Function
End Structure
End Namespace

' The colour helpers (ColorTools) with the fade the activation form's fields use.
Partial Public Module ColorTools
    ' The colour made lighter by the first amount and its saturation changed by the second, each kept in 0..1.
    Public Function Adjust(ByVal c As UI.HslColor, ByVal luminance As Single, ByVal saturation As Single) As UI.HslColor
        c.Luminance = Math.Max(0, Math.Min(1, c.Luminance + luminance))
        c.Saturation = Math.Max(0, Math.Min(1, c.Saturation + saturation))
        Return c
    End Function
End Module

Namespace Tools
Public Module LinkTools
    ' Opens a web address in the user's browser (the program's own opener).
    Public Sub OpenUrl(ByVal url As String)
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JLECMPJGOKBKGBKIPLPGLKNPIOBFKLIKOMCP(url)
    End Sub
    ' The program's log file.
    Public Function GetLogPath(ByVal name As String) As String
        Return Globals.ErrorLog.FilePath()
    End Function
End Module
End Namespace

' The views the activation form refreshes after a licence is accepted: the interface's browser panel.
Public Class ReportViews
    Public ReadOnly Home As New HomeView
    Public Class HomeView
        Private ReadOnly Property Panel As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.MKNNOBDPOMOMFDIOBAJODEHACJAEEEDJBDNB
            Get
                Return N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL
            End Get
        End Property
        Public Sub UpdateLicense()
            N.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.PKJMMKFNJOJAGIDMMIIBGNEDJIEBKKKCFEFJ()
        End Sub
        Public ReadOnly Property Browser As HomeView
            Get
                Return Me
            End Get
        End Property
        Public Sub Reload()
            Panel.OJEJGLBCFDCGEMNFEHMFPJDCBDDLCLDHIJIE()
        End Sub
        Public Sub GoHome()
            Panel.COMAJGDLODEDODOLKAOKHMPJHEPABDECCPHL()
        End Sub
        Public Function GetAddress() As String
            Return Panel.Browser.MNEPLFCFMELPJDBJHNHFNFNKCCIBONGKOFKG
        End Function
    End Class
End Class

Partial Public Class Globals
    Public Shared ReadOnly Views As New ReportViews
End Class
