' Simulation save: the XML entries of the .ubox archive (bodies, dust groups, trails, main) and saving under a name.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Module SimulationFile
    Private Function ToXml(ByVal value As Object) As IO.MemoryStream
        Dim ms As New IO.MemoryStream
        Dim serializer As New Xml.Serialization.XmlSerializer(value.GetType())
        serializer.Serialize(ms, value)
        ' The archive writer takes the stream's whole buffer (GetBuffer), so the buffer holds exactly the entry.
        Return New IO.MemoryStream(ms.ToArray(), 0, CInt(ms.Length), False, True)
    End Function

    ' Bodies, root "objects"; each body first gets the save-name (LHNAAK…) the trails and the camera write for it.
    Public Function OPLEFLGOOHEABLPCFFDDGCMOAEGOOOFPFHFK() As IO.MemoryStream
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.DLJBMGGPJBPEHJFOFLMHPEKMPKCPINEIFBCF()
        Return ToXml(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC)
    End Function

    ' Dust groups, root "dust"
    Public Function LPKIKLACOGJDMAFFCLDHHOBDGNHMGLPIIJAE() As IO.MemoryStream
        Return ToXml(New DustGroupList())
    End Function

    ' Trails, root "trails"
    Public Function KLLAMMMEHIGDGGGLCPMAEHJONEMCEGKBEJGC() As IO.MemoryStream
        Return ToXml(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE)
    End Function

    ' Main entry: program version, simulated time and time step
    Public Function PIFMGJGPKFNONELBEIIACFIHLGGKNIDDIOFE() As IO.MemoryStream
        Dim clock As SimulationClock = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        Dim doc As New Xml.Linq.XElement("simulation",
            New Xml.Linq.XAttribute("version", GFFMIEDKHIICLFLJPGMLKLIHILLNKOIGEOBP.DPKBJFHKHFMEAGFOEPOIECNGDCOCMFONKLAI()),
            New Xml.Linq.XElement("time", clock.MGJCDEDJFBLKINKAMLICMOBBGCALAGGJMCEN()),
            New Xml.Linq.XElement("timestep", clock.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH()))
        Dim ms As New IO.MemoryStream
        doc.Save(ms)
        ' The archive writer takes the stream's whole buffer (GetBuffer), so the buffer holds exactly the entry.
        Return New IO.MemoryStream(ms.ToArray(), 0, CInt(ms.Length), False, True)
    End Function

    ' Reads a saved simulation back into the world: the current one is cleared, the bodies, dust groups and trails
    ' entries take its place and the main entry gives the simulated time and time step. A file that is no archive or
    ' has no readable main entry changes nothing and gives False; a damaged entry is logged and gives False.
    Public Function LoadSimulation(ByVal path As String) As Boolean
        If String.IsNullOrEmpty(path) OrElse Not IO.File.Exists(path) OrElse Not ZipHelpers.BLIBJOPFEPBNGDIKKMNMIIKOFFBPKPAJJAPO(path) Then Return False
        Dim main As IO.Stream = ZipHelpers.JJKKGJDJFPGJMEJBLFAEGJLCHICABBKNLFFE(path, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(23994).ToLower())
        If main Is Nothing Then Return False
        Dim world As EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH
        Try
            Dim doc As Xml.Linq.XElement = Xml.Linq.XElement.Load(main)
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE IsNot Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CBJBLJHNPPFEFOPJDAMEBFKEMOGIOEILDEPL()
            ' The bodies and dust-group lists put what they read into the world themselves (their setters).
            FromXml(Of BodyList)(path, 23924)
            ' The read bodies get their save-names, by which the trails below find the body they follow.
            world.POFEPHJDBHJBHPMKNIIIMHKHINFDAONHBEPC.DLJBMGGPJBPEHJFOFLMHPEKMPKCPINEIFBCF()
            ' The render scale is fitted to the farthest read body.
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE IsNot Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.AutoFitRenderScale()
            ' The camera takes the view its saved focus gives when empty (ViewCamera.State "focus"): the heaviest read body (the
            ' settings' heaviest-body index, which the paused frames' extremes step keeps) fitted with its nearest neighbour.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI = world.JNEEPABJJHDDPDKJNLEPEHBCDDJHKJNNHJIM()
            If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI IsNot Nothing AndAlso DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.PFOJOJAEBDPBCAJLODDCBEOKACKDLGPDBCEI > 0 Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI.LODCHPJCCABMKBMAAEKGKEILFGHFKJHIJBAH = ""
            FromXml(Of DustGroupList)(path, 23950)
            Dim trails As TrailList = FromXml(Of TrailList)(path, 23970)
            If trails IsNot Nothing Then world.INPBOFKDDFOCPCOMONIPMPPPONEKGDPEENPE.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI = trails.GIGPLMDHDBEILFKDNLCLJBEHBCOKPEHOKPJI
            ' The time bar shows the count of the clock's date, which only the clock's step moves: the clock starts over, as
            ' the time bar's reset does, and one step of the saved length takes its seconds and its date's count there.
            world.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.PLOCEDLHGFMLCDOLLHOMECCEMGGNHADJODDP()
            world.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(Xml.XmlConvert.ToDouble(doc.Element("time").Value)) : world.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.Update(False)
            world.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.SetSimTime(doc.Element("time").Value)
            world.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.EGBMHMINDLINNJHFOLJKOCEBHNELKCGPHEMF(Xml.XmlConvert.ToDouble(doc.Element("timestep").Value))
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(path, ex)
            Return False
        End Try
        Return True
    End Function

    ' The entry under the name the save gives it (string key), read as T; Nothing when the archive lacks it.
    Private Function FromXml(Of T)(ByVal path As String, ByVal key As Integer) As T
        Dim entry As IO.Stream = ZipHelpers.JJKKGJDJFPGJMEJBLFAEGJLCHICABBKNLFFE(path, FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(key).ToLower())
        If entry Is Nothing Then Return Nothing
        Return CType(New Xml.Serialization.XmlSerializer(GetType(T)).Deserialize(entry), T)
    End Function

    ' Saves the simulation as an archive in the user's folder and lists it with the saved simulations; an empty name takes
    ' the default name the save window offers.
    Public Sub FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(ByVal name As String)
        If name = "" Then name = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(166160) & DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KECBEECODLKKHHMMDMIDEKNAOMFGCGKKOABF(Now, False)
        If Not name.ToLower().EndsWith(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FILE_EXTENSION) Then name &= DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FILE_EXTENSION
        Dim path As String = IO.Path.Combine(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI(""), name)
        ' The busy pop-up shows over the main window while the save runs, and its result at the end.
        Dim busy As New LoadingIndicator(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF)
        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            ZipHelpers.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(path, If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG Is Nothing, 0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount), GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Snapshot)
            ' The main window stays open, so it is not left dimmed as a form the success hides would be.
            busy.Succeed(False)
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Opacity = 1.0
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(path, ex)
            busy.Fail()
        End Try
    End Sub
End Module
End Namespace
