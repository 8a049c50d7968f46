' Readable names the stereo options panel (Options3DPanel) uses, joined to the widgets' own members.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
        Public Custom Event CheckedChanged As JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDCEventHandler
            AddHandler(ByVal value As JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDCEventHandler)
                AddHandler JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC, value
            End AddHandler
            RemoveHandler(ByVal value As JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDCEventHandler)
                RemoveHandler JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC, value
            End RemoveHandler
            RaiseEvent(ByVal sender As Squid.Control)
            End RaiseEvent
        End Event

        Public Sub CreateToolTip(ByVal hint As String, ByVal secondaryHint As String)
            SetText(hint, secondaryHint)
        End Sub
    End Class

    ' The side part of the check pair opens its popup.
    Partial Public Class PKIPCELODLBODPGEFMEBBDCBADNJJLMOBGKM
        Public Custom Event PopupOpened As JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEEDEventHandler
            AddHandler(ByVal value As JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEEDEventHandler)
                AddHandler JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEED, value
            End AddHandler
            RemoveHandler(ByVal value As JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEEDEventHandler)
                RemoveHandler JDNLHPDHIACHINMFJFCJPPIBNANBEBABEEED, value
            End RemoveHandler
            RaiseEvent()
            End RaiseEvent
        End Event

        Public Property Checked() As Boolean
            Get
                Return AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP
            End Get
            Set(ByVal value As Boolean)
                AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP = value
            End Set
        End Property

        Public Sub CreateToolTip(ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String)
            ODJBGHLNNALJMMAPOPNMCIGGKAEOPDCBOJBK(a, b, c, d)
        End Sub

        Public Sub ShowPopup()
            JEHPKCNDEJGPFINOJHNBEOAHBMAAJDLIPGJN()
        End Sub
    End Class
End Namespace
