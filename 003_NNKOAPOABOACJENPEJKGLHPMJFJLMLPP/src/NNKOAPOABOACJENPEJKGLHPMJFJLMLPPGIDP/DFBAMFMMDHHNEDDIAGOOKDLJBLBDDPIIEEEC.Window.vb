' Global-module members of the start and main window, written from their callers.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
    ' Share of the absorbed starlight that the atmosphere keeps from the ground (the one-layer model, as the
    ' 0.5 of the emission factor beside it in FHCAEP…).
    Public Const OOHEJKPPJJKLKNGFCCPPGODMGNCPIEOPJJHC As Double = 0.5
    ' Stefan-Boltzmann constant (W/m²K⁴); FHCAEP… divides by four times it (0.000000226816).
    Public Const NHNFNDGPLFJPIIJGOKLDFGFFMBNNMBBCFEHA As Double = 0.000000056704

    ' A random point inside the unit sphere (PLKMJG… turns it into a point of a shell between two radii).
    Public Function ECPOOKBPFKKOMKFNINHAELNKPEPEHINOOJAO() As VectorMath.DVector3
        Dim x, y, z As Double
        Do
            x = OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(-1, 1) : y = OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(-1, 1) : z = OMOCJNGOMNKMIODCHGJPLLKKJPHLMMINEHJN(-1, 1)
        Loop While x * x + y * y + z * z > 1
        Return New VectorMath.DVector3(x, y, z)
    End Function

    ' The Wii remote: connected when the input starts, its lights set by the input step.
    Public ReadOnly HOMNLNFKHKIJKIBJFMEHJELPCENDOCMBPGBK As New WiiRemote
    Public Class WiiRemote
        Private ReadOnly device As New WiimoteLib.Wiimote
        Public Connected As Boolean
        ' Connects the first remote found; with none found it stays unconnected and the log says why.
        Public Sub HIMLIMOONEBLOEKKJELHJBKPIEINLCIKDABI()
            If Connected OrElse FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1360) Then Return
            Try
                device.Connect()
                device.SetReportType(WiimoteLib.InputReport.IRAccel, True)
                device.SetLEDs(True, False, False, True)
                Connected = True
            Catch ex As Exception
                device.Disconnect()
                JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ex.Message, True)
            End Try
        End Sub
        Public Sub KLKIACGOMPMHNIOMHKDEBLOFCPDDNPKJGFDB(ByVal led1 As Boolean, ByVal led2 As Boolean, ByVal led3 As Boolean, ByVal led4 As Boolean)
            If Connected Then device.SetLEDs(led1, led2, led3, led4)
        End Sub
    End Class

    ' The name of the operating system, for the log's system summary.
    Public Function JMMHGCHEDGCPAENAKMDBJPPFAENEHNHELMAF() As String
        Return Runtime.InteropServices.RuntimeInformation.OSDescription.Trim()
    End Function
End Module

Partial Public Module BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA
    ' Brings the main window to the front with the focus (files dragged over it or dropped on it).
    Public Sub IHLGDEIHAGHEBGFFDFJJHLKJNEIDMJECNNLM()
        Dim w = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF
        If w IsNot Nothing AndAlso Not w.IsDisposed Then w.Activate()
    End Sub
    ' New pressed while the start dialog is open: the dialog closes and the scene loads at once.
    Public Sub LCABEJBPBHNOHAHJPKABECEHAKLABOPBPPIL()
        HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ(True)
    End Sub
    ' The mouse has left the main window: the window lets go of the mouse.
    Public Sub EMLKOKOAPKLHCKBPANABIKPGHNPFDDHPILPL()
        Dim w = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF
        If w IsNot Nothing AndAlso Not w.IsDisposed Then w.Capture = False
    End Sub
End Module

' Mouse-wheel turns from outside the main window. The system-wide mouse hook that raises them exists on
' Windows only; without it (under Mono) the event is never raised and the window counts its own wheel.
Public NotInheritable Class CAFCNKPAHFENJKJPLAKHMFPDELHMENOCNACE
    Public Shared Event LJADBMNAAGJNBLPPMOIEEFOMFEKIIIMIHLLL(ByVal sender As Object, ByVal e As MouseEventArgs)
End Class

' Runtime and machine details for the log's system summary.
Public Module KNABGDAHHFANNBDBELLDFDLGDOIIBPNBNFAE
    Public Function OOBICPPMLKIHFHKJHENJBPHOOFLDKNAGBGNM() As String
        Return Runtime.InteropServices.RuntimeInformation.FrameworkDescription & " (" & Environment.Version.ToString() & ")"
    End Function
    Public Function LOJBEJLMINBHIMNMAGMJNMLMKHEFBBNDMKBK() As String
        Return Environment.ProcessorCount & " x " & Runtime.InteropServices.RuntimeInformation.ProcessArchitecture.ToString() & ", " & (Environment.WorkingSet \ 1048576) & " MB"
    End Function
End Module
End Namespace
