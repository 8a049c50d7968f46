' The temperature section (CBIEGJ…) under the names the object-properties tab and its own part use, joined to
' the program's members: its controls, the body lookups and number formats of the global module, and the
' widgets' own hint and text members.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class CBIEGJFEDGFOOGLFAGOLFFHFECIHJEJPAJOJ
        Public Sub New()
            InfoPanel = New AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
            cmdAtmos = New PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM(NameOf(cmdAtmos))
            cmdAtmos.Position = New Squid.Point(0, 30)
            Controls.Add(InfoPanel)
            Controls.Add(cmdAtmos)
        End Sub

        ' The tab hands the selected body over and asks for the texts.
        Public Sub AFKADEHOMOCBLAKLMNNJLILLCPGPNPDLKGKM(ByVal index As Integer)
            CurrentPlanet = index
        End Sub

        Public Sub JCNLHECKPJDEEKGOHOIEPLHNHDIDGEHBKLAC()
            Initialize()
        End Sub
    End Class

    Partial Public Class AMPKMLPGGAGIIPLDNCMHDBNKNGNHDNONLLPL
        Public Sub AddHeader(ByVal text As String)
            SetNameLabel(text)
        End Sub

        Public Sub AddText(ByVal title As String, ByVal text As String)
            SetDebugText(title, text)
        End Sub

        Public Sub SetTitle(ByVal text As String)
            IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(text)
        End Sub
    End Class

    ' OnNewColor: the main part was clicked; ApplyColor shows the part's state at once.
    Partial Public Class PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM
        Public Custom Event OnNewColor As BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGMEventHandler
            AddHandler(ByVal value As BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGMEventHandler)
                AddHandler BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGM, value
            End AddHandler
            RemoveHandler(ByVal value As BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGMEventHandler)
                RemoveHandler BGALHELIKGPACHLMEBIAEIFILLBHAAKDJMGM, value
            End RemoveHandler
            RaiseEvent()
            End RaiseEvent
        End Event

        Public Sub AddNotice(ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String)
            ODJBGHLNNALJMMAPOPNMCIGGKAEOPDCBOJBK(a, b, c, d)
        End Sub

        Public Sub ApplyColor()
            FEDCJBPCGFPMCCNOFFCHOEJAPLCBNEBLENIF()
        End Sub
    End Class

    Partial Public Class NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        Public Function IsBodyAvailable(ByVal index As Integer) As Boolean
            Return HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(index)
        End Function
    End Class
End Namespace

Namespace Simulation
    ' The bodies, the simulation object that knows which exist, and the temperature formats (kelvin in,
    ' except Fahrenheit, which its caller converts first).
    Partial Public Module BodyInfo
        Public ReadOnly Property MainCamera As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
            End Get
        End Property

        Public ReadOnly Property Bodies As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Body()
            Get
                Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO
            End Get
        End Property

        Public Function FormatTemperature(ByVal kelvin As Double) As String
            Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JAADFMHPDCGFNBHIDBMODHMPKPDHELKONCPG(kelvin)
        End Function

        Public Function FormatFahrenheit(ByVal fahrenheit As Double) As String
            Return FormatTemperature(fahrenheit)
        End Function

        Public Function FormatCelsius(ByVal kelvin As Double) As String
            Return FormatTemperature(kelvin - 273.15)
        End Function
    End Module
End Namespace
