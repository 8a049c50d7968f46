' Simulation save: the XML entries of the .ubox archive (bodies, dust groups, trails, main) and saving under a name.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Module HPHDGAKNCKJNHLIBKDOBPOPHCFIGONADIDDK
    Private Function ToXml(ByVal value As Object) As IO.MemoryStream
        Dim ms As New IO.MemoryStream
        Dim serializer As New Xml.Serialization.XmlSerializer(value.GetType())
        serializer.Serialize(ms, value)
        ' The archive writer takes the stream's whole buffer (GetBuffer), so the buffer holds exactly the entry.
        Return New IO.MemoryStream(ms.ToArray(), 0, CInt(ms.Length), False, True)
    End Function

    ' Bodies, root "objects"
    Public Function OPLEFLGOOHEABLPCFFDDGCMOAEGOOOFPFHFK() As IO.MemoryStream
        Return ToXml(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC)
    End Function

    ' Dust groups, root "dust"
    Public Function LPKIKLACOGJDMAFFCLDHHOBDGNHMGLPIIJAE() As IO.MemoryStream
        Return ToXml(New OMNAGPCINDKEKNHBLHFMHACAHBNLMIMOBLNO())
    End Function

    ' Trails, root "trails"
    Public Function KLLAMMMEHIGDGGGLCPMAEHJONEMCEGKBEJGC() As IO.MemoryStream
        Return ToXml(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE)
    End Function

    ' Main entry: program version, simulated time and time step
    Public Function PIFMGJGPKFNONELBEIIACFIHLGGKNIDDIOFE() As IO.MemoryStream
        Dim clock As LLCJNCBMJPABPBGKBGOBIIEDDGBFKOCOAKIM = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        Dim doc As New Xml.Linq.XElement("simulation",
            New Xml.Linq.XAttribute("version", GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DPKBJFHKHFMEAGFOEPOIECNGDCOCMFONKLAI()),
            New Xml.Linq.XElement("time", clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()),
            New Xml.Linq.XElement("timestep", clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH()))
        Dim ms As New IO.MemoryStream
        doc.Save(ms)
        ' The archive writer takes the stream's whole buffer (GetBuffer), so the buffer holds exactly the entry.
        Return New IO.MemoryStream(ms.ToArray(), 0, CInt(ms.Length), False, True)
    End Function

    ' Saves the simulation as an archive in the user's folder and lists it with the saved simulations; an empty name takes
    ' the default name the save window offers.
    Public Sub FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(ByVal name As String)
        If name = "" Then name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(166160) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KECBEECODLKKHHMMDMIDEKNAOMFGCGKKOABF(Now, False)
        If Not name.ToLower().EndsWith(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FILE_EXTENSION) Then name &= DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FILE_EXTENSION
        Dim path As String = IO.Path.Combine(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI(""), name)
        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            KGEKJNKOCBNLBIBFJAFBENEFLEKJHNJGGMJM.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(path, If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG Is Nothing, 0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount), GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Snapshot)
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(path, ex)
        End Try
    End Sub
End Module
End Namespace
