' Maps a root "dust" XML element onto the one-based DustGroup collection
' PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND held on DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC. Reading the
' property copies selected items out for serialization, and assigning it rebuilds that collection.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<Xml.Serialization.XmlRoot("dust")> _
Public Class DustGroupList
    <Xml.Serialization.XmlElement("group")> _
    Public Property BCAMLJFCLMHHLNGLJEFLCJHPOANCCLMLPJAK() As DustGroup()
        Get
            ' Starting empty gives an upper bound of -1, so the first match grows the array to one
            ' slot.
            Dim a() As DustGroup = {}
            Try
                ' Slot 0 is skipped because the collection is one-based, matching the setter's i +
                ' 1 writes.
                For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BHLJIALPPKNKPOEBMIFLAPFMPKKFFCHGDEFF()
                    ' Only items that pass both checks are copied out.
                    If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(i).PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(i).ADIFBCMCAHFDHPLMPPPOAOPGDPKJGCHHJJOC() = True Then
                        ReDim Preserve a(a.GetUpperBound(0) + 1)
                        a(a.GetUpperBound(0)) = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(i)
                    End If
                Next
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(126890), ex)
            End Try
            ' An empty selection returns Nothing rather than a zero-length array.
            If a.Length > 0 Then Return a Else Return Nothing
        End Get
        Set(ByVal value() As DustGroup)
            ' Three incoming groups give bounds 0 to 3, so slots 1 to 3 hold the groups and slot 0
            ' stays empty.
            ReDim DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(value.GetUpperBound(0) + 1)
            For i As Integer = 0 To value.GetUpperBound(0)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(i + 1) = value(i)
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PFBCOFHJPJDBLMDMMAAOLAIAPKKDPEHGCKND(i + 1).HLJNHBNEJEFDKGHGAJFGBCFDCEENPKMKFKIO()
            Next
        End Set
    End Property

    Public Sub New()
        CEJAJECKMPKKIJAAHJNIIAAEMKGNJCAJPIDI.HJECHGMGCKOLELICMNPCGMFJKKPFHICJKLPP()
    End Sub
End Class
End Namespace
