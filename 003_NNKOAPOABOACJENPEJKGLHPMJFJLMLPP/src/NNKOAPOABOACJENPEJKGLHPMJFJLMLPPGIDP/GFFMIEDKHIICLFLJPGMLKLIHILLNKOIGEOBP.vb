' Number, unit and version text used by the boxes, logs and saved files.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Module GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP
    Private Function Num(ByVal v As Double, ByVal digits As Integer) As String
        Dim a As Double = Math.Abs(v)
        If v <> 0 AndAlso (a >= 1000000000.0 OrElse a < 0.001) Then Return v.ToString("0." & New String("#"c, digits) & "E+0", Globalization.CultureInfo.InvariantCulture)
        Return Math.Round(v, digits).ToString("0." & New String("#"c, digits), Globalization.CultureInfo.InvariantCulture)
    End Function
    ' Plain number (angles, times)
    Public Function BFKMKHCEGHAKAFMCEOGBAGIMCMPKMJIDPCAO(ByVal v As Double) As String
        Return Num(v, 3)
    End Function
    ' Temperature in kelvin
    Public Function NACGPFEECABHKOJPLDANMGBNNMAMHOIIFALK(ByVal kelvin As Double) As String
        Return Num(kelvin, 1)
    End Function
    ' Luminosity
    Public Function HILLHHMDLBKHCOEOGHPGBOJJKBCODFKOBONP(ByVal luminosity As Double) As String
        Return Num(luminosity, 4)
    End Function
    ' Duration in seconds
    Public Function MMBHDNPBLEHBHCAJLLLOPBLMGNKFDNHPKJJO(ByVal seconds As Double) As String
        Return DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FormatDuration(seconds)
    End Function
    ' Program version: full adds build and revision
    Public Function DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(ByVal full As Boolean) As String
        Dim v As Version = GetType(GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP).Assembly.GetName().Version
        Return If(full, v.ToString(), v.ToString(2))
    End Function
    ' Version written into saved files
    Public Function DPKBJFHKHFMEAGFOEPOIECNGDCOCMFONKLAI() As String
        Return DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(True)
    End Function
    ' Version stamp kept in the settings to notice an update
    Public Function KGPCAJJPNFJMGFMJDIEJKNFMMPIFOOCKLLEA() As String
        Return DDKDNGEIGIAFFALAJNHPDKJDHPEEPENLGLAL(True)
    End Function
End Module
End Namespace
