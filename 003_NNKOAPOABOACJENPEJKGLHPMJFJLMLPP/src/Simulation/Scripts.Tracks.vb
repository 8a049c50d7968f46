' Readable-named parts of the intro and tour scripts: their tracks are the view's camera curves
' (DFBAMF….NLOOED….CLGCAA… main, EHIALE… side, each with its AOAAND… echo curve) and its caption list.
Namespace Simulation
    Public Class ScriptTrack
        Private ReadOnly curve As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO
        Public Sub New(c As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO)
            curve = c
        End Sub
        Public ReadOnly Property Echo As ScriptTrack
            Get
                Return New ScriptTrack(curve.AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN)
            End Get
        End Property
        Public Sub Clear()
            curve.PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD()
        End Sub
        Public Sub AddEntry(t As Single, x As String, y As String, z As String, xd As Single, yd As Single, zd As Single, xl As Single, yl As Single, zl As Single)
            curve.HHBHNHALHPKCHAOGAMGOEMIOMMPJCDGGPOCB(t, x, y, z, xd, yd, zd, xl, yl, zl)
        End Sub
        Public Sub AddStep(t As Single, x As String, y As String, z As String, xd As Single, yd As Single, zd As Single, xl As Single, yl As Single, zl As Single)
            AddEntry(t, x, y, z, xd, yd, zd, xl, yl, zl)
        End Sub
    End Class

    Public Class ScriptCaptions
        Private ReadOnly list As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.TimedEntryList
        Public Sub New(l As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.TimedEntryList)
            list = l
        End Sub
        Public Sub Clear()
            list.ClearEntries()
        End Sub
        Public Sub AddCaption(t As Single, text As String)
            list.AddEntry(t, text)
        End Sub
    End Class

    Partial Public Class Scripts
        Private ReadOnly Property MainTrack As ScriptTrack
            Get
                Return New ScriptTrack(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF)
            End Get
        End Property
        Private ReadOnly Property SideTrack As ScriptTrack
            Get
                Return New ScriptTrack(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL)
            End Get
        End Property
        Private ReadOnly Property Captions As ScriptCaptions
            Get
                Return New ScriptCaptions(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.KBOEFIICNJLKFOGIFELIPCNCBIDNLOLIICKN)
            End Get
        End Property
    End Class
End Namespace

Namespace Universe_Sandbox
    Partial Public Class Universe
        Private ReadOnly Property TourScript1 As Simulation.ScriptTrack
            Get
                Return New Simulation.ScriptTrack(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF)
            End Get
        End Property
        Private ReadOnly Property TourScript2 As Simulation.ScriptTrack
            Get
                Return New Simulation.ScriptTrack(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL)
            End Get
        End Property
        Private ReadOnly Property CaptionScript As Simulation.ScriptCaptions
            Get
                Return New Simulation.ScriptCaptions(NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NLOOEDJCFAPOECCJGJFOOCLKFIOLAFLHBGDP.KBOEFIICNJLKFOGIFELIPCNCBIDNLOLIICKN)
            End Get
        End Property
    End Class
End Namespace
