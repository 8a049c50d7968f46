' Keeps a growable array of items, each tagged with a kind value, and handles adding, removing,
' finding and per-body updating of them. Adding either reuses a placeholder slot or grows the
' array, builds the concrete item for the kind and, for some kinds, passes it the stored body
' through its setup hook. Removal calls each matching item's teardown hook and swaps in an empty
' placeholder, shrinking the array only from its end. The two per-body passes hand a body to every
' item in array order. Adding and removing run only when a shared flag check passes.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' Base item: a kind field plus overridable hooks that do nothing here. The container calls the
''' first hook on removal or clearing, the fourth right after creation with the stored body, and the
''' other two during its per-body passes.
''' </summary>
Public Class KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM
    Public CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK As DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA.LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB
    Public Overridable Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB()

    End Sub
    Public Overridable Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI(ByRef aBody As Body)

    End Sub
    Public Overridable Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(ByRef aBody As Body)

    End Sub
    Public Overridable Sub NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(ByRef aBody As Body)

    End Sub
End Class
''' <summary>
''' Marks a freed slot; the add method fills the first such slot before it grows the array.
''' </summary>
Public Class EINBIPMNCFEGICEFCCNHAKKCMLDMHDAFPFPD
    Inherits KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM

End Class
Partial Public Class DCEANKILNBIKHMEHFPCFCJDMNJPCNMHPOGAA
    ''' <summary>
    ''' Nothing means no items, and every member tests for Nothing rather than for an empty array.
    ''' </summary>
    Private Items() As KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM
    Private Performance As Body
    Public ReadOnly Property CCGDPGMINMBEOADCFHHDMFPIHIBFCNFPEAIF As Boolean
        Get
            If Items Is Nothing Then Return False
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Returns the first match in array order, so if a kind was added twice the later entry is
    ''' never found here.
    ''' </summary>
    Public Function IBEOAPBDIJOGLPFDOHONKMMAHPCNDLIJCHOC() As JPLBMIJKKJDNOEJNKOELPDOFOANEJDBCKBKN
        If Items Is Nothing Then Return Nothing
        For Each item In Items
            If item.CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Atmosphere Then : Return item : End If
        Next
        Return Nothing
    End Function
    Public Function DJCIFLAOFDFIHJLFJPOGDAMHBEFNGOHLGNPJ() As CIBCGKFHHEFIMOBPIDDIJGEOLOBBNGOEAAJC
        If Items Is Nothing Then Return Nothing
        For Each item In Items
            If item.CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Clouds Then Return item
        Next
        Return Nothing
    End Function
    Public Function HDGGKLHPNDKHBJMJHFMHGEKBGKKIMAJOENIF() As OHEOPOOANCEENKINAAPIGABKNPNCEJJABBOM
        If Items Is Nothing Then Return Nothing
        For Each item In Items
            If item.CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Sun Then Return item
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Only an Atmosphere match is cast and returned. A match of any other kind shows a message
    ''' box, the loop keeps going, and the result is Nothing.
    ''' </summary>
    Public Function DHFMKGPOKAEMGLPNHFPFNFFHOPNALBDKLHHI(ByVal aObject As LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB) As KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM
        If Items Is Nothing Then Return Nothing
        For Each item In Items
            If item.CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = aObject Then
                Select Case aObject
                    Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Atmosphere : Return DirectCast(item, JPLBMIJKKJDNOEJNKOELPDOFOANEJDBCKBKN)
                    Case Else : MsgBox("Not 4 eva")
                End Select
            End If
        Next
        Return Nothing
    End Function
    Public Function KOGOLJMLPBKCCNFNHCGFELODLILFOLAKOEAO(ByVal aObject As LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB) As Boolean
        ' Nothing converts to False for a Boolean result.
        If Items Is Nothing Then Return Nothing
        For Each item In Items
            If item.CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = aObject Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Each item, placeholders included, gets its teardown hook before the whole array is dropped.
    ''' </summary>
    Public Sub ODMLDNPKPHOJFCNGBHNBCFFGAINAGJGJLBDL()
        If Items Is Nothing Then Exit Sub
        For Each item In Items
            item.AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB()
            item = Nothing
        Next
        Items = Nothing
    End Sub
    Public Sub AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB(ByVal aObject As LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1608) Then
            If Items Is Nothing Then Exit Sub
            ' Walking from the top lets trailing matches be cut off one by one. Example: for [A,
            ' B, C] with A and C matching, C is trimmed to leave [A, B], then A becomes a
            ' placeholder and the length stays 2.
            For I As Integer = Items.GetUpperBound(0) To 0 Step -1
                If Items(I).CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = aObject Then
                    Items(I).AKNEPOIJGFJJDFCFFMBGKNGCNDGIDBDPJADB()
                    Items(I) = New EINBIPMNCFEGICEFCCNHAKKCMLDMHDAFPFPD()
                    If I = Items.GetUpperBound(0) Then ReDim Preserve Items(I - 1)
                End If
            Next
            If Items.Length = 0 Then Items = Nothing
        End If
    End Sub
    Public Sub IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ByVal aObject As LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB)
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1612) Then
            Dim I As Integer = 0
            If Items Is Nothing Then
                ReDim Items(0)
            Else
                Dim Ok As Boolean
                For I = 0 To Items.GetUpperBound(0)
                    If TypeOf Items(I) Is EINBIPMNCFEGICEFCCNHAKKCMLDMHDAFPFPD Then : Ok = True : Exit For : End If
                Next
                If Ok = False Then
                    I = Items.GetUpperBound(0) + 1
                    ReDim Preserve Items(I)
                End If
            End If
            ' Water, Clouds, Grid, Sun and Moon items receive the stored body through their setup
            ' hook. Ground and Atmosphere items do not. Any other kind gets a plain base item.
            Select Case aObject
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Water
                    Items(I) = New EDKOAHBFNAKJHMDHPKLJLLAMHIKBPPHHEAHD
                    Items(I).NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Performance)
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Ground
                    Items(I) = New FFGJICHCBFKLHIMIKMHPJPEMJANMLENJAHOD
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Atmosphere
                    Items(I) = New JPLBMIJKKJDNOEJNKOELPDOFOANEJDBCKBKN
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Clouds
                    Items(I) = New CIBCGKFHHEFIMOBPIDDIJGEOLOBBNGOEAAJC
                    Items(I).NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Performance)
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Grid
                    Items(I) = New BDMCNMJGKNEKIPNFFEFPGJMEMLECNEGAMAPO
                    Items(I).NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Performance)
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Sun
                    Items(I) = New OHEOPOOANCEENKINAAPIGABKNPNCEJJABBOM
                    Items(I).NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Performance)
                Case LHLHLLJEDPBOHHPPFIFJAMFHEPEMMEONCNPB.Moon
                    Items(I) = New BHGJJIPAJPKNOMIECEEGHOLAPCNDIADDACPO
                    Items(I).NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(Performance)
                Case Else : Items(I) = New KMIFKDCMNAIIMIKAKEDMHGMIDAIAGKAGDBCM
            End Select
            ' The kind is set after construction, so lookups can find the new item. An existing
            ' item of the same kind is not checked for, so duplicates are possible.
            Items(I).CFOBDGGIAMGNPGNDHIHMIEKNGCIOBAMALGLK = aObject
        End If
    End Sub
    Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(ByRef aBody As Body)
        If Items Is Nothing Then Exit Sub
        ' Placeholder slots are visited too; their hooks do nothing.
        For Each item In Items
            item.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL(aBody)
        Next
    End Sub
    Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI(ByRef aBody As Body)
        If Items Is Nothing Then Exit Sub
        For Each item In Items
            item.AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI(aBody)
        Next
    End Sub
    ''' <summary>
    ''' Keeps the body given here; every item added later receives this same body in its setup hook.
    ''' </summary>
    Public Sub New(ByRef aPerformance As Body)
        MyBase.New()
        Performance = aPerformance
    End Sub
End Class
End Namespace
