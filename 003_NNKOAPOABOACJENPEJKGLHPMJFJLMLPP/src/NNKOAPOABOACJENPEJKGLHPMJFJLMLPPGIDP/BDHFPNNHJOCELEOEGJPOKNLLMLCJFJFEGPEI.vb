' Loads, merges and saves the shared array of gamepad settings held in
' DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM. The reset routines
' shrink that array to a single empty slot at index 0 and then feed files through a loader in
' Append or Merge mode. The XML loader in this file reads each gamepadsetting node into a new
' object. In Merge mode it first tries to update an existing entry with the same nonzero HipID;
' any setting it does not merge is appended only if it has a name, or if its rmv value is "name"
' and it has a HipID or hipldn value. Saving writes the whole array twice, as XML and as binary,
' and each write has its own error guard. Append must run before Merge, because Merge can only
' match entries that are already in the array.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI

    ''' <summary>
    ''' Constructing an instance only triggers this one call. Every other member here is Shared and
    ''' works on the shared array, so none of them needs an instance.
    ''' </summary>
    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

#Region "Variables"
    Public Shared Sub AAEEIPKOCCPPFBOBDKBAPNDCMNCEACEGFMFO()
        ' New T(0) {} makes a one-element array whose slot 0 is left empty. Later appends grow the
        ' array from UBound, so real entries always start at index 1.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM = New PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN(0) {}
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KLPBKHLMBGFIBBIJGOAEDCJHPFDGBIKKLLOO.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG()
        ' This is the same file-name plus Append-mode pattern used by the loader in this file, but
        ' it is routed through KLPBKHLMBGFIBBIJGOAEDCJHPFDGBIKKLLOO after its
        ' NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG call. Each of the four names is passed in the order
        ' shown.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KLPBKHLMBGFIBBIJGOAEDCJHPFDGBIKKLLOO.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA("EEGOHKGPODIHCFMCBFEHKMMFDAPMDGEGFGCNG", BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Append)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KLPBKHLMBGFIBBIJGOAEDCJHPFDGBIKKLLOO.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA("fs", BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Append)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KLPBKHLMBGFIBBIJGOAEDCJHPFDGBIKKLLOO.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA("lo_Changelog.txt", BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Append)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.KLPBKHLMBGFIBBIJGOAEDCJHPFDGBIKKLLOO.FODAMMMGNPLBHJPAGNEPKGNOFOOLLMIGMDIA("ln", BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Append)
    End Sub

    Public Shared Sub LJBJKEKKMOGJLHGLIPANGJKPADJMBHCABEEK()
        ' The array is reset to the single placeholder so that the Append load below starts from
        ' an empty list instead of stacking onto earlier entries.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM = New PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN(0) {}
        ABGJEEMBAJGJNFFAMLDOCDFGFPCAFPGCMKNM("EEGOHKGPODIHCFMCBFEHKMMFDAPMDGEGFGCNG", BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Append)
        ' Merge runs second on purpose. Settings whose nonzero HipID matches an entry added by the
        ' first file are updated in place, and the rest are appended. Example: the first file adds
        ' entries with HipID 7 and 9 at indexes 1 and 2. A setting in this file with HipID 9
        ' updates index 2, while one with HipID 0 and a name becomes index 3.
        ABGJEEMBAJGJNFFAMLDOCDFGFPCAFPGCMKNM("eefHEFNCJNCPLIHLHBKCOOOOKILMPOIGBJPG", BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Merge)
        ' The merged array is written back last, so the saved file holds the combined result of
        ' both loads.
        NIMFEHKNODJEKOAEGDLDMEAJELPNBGGLAHLF(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(20184))
    End Sub
#End Region
#Region "Settings"

    Public Shared Sub NIMFEHKNODJEKOAEGDLDMEAJELPNBGGLAHLF(ByVal fileName As String)
        ' Note the polarity. This routine returns when the check is True, while the loader and the
        ' merge helper below return when their checks are False.
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(296) Then
            Return
        End If

        Try
            ' The path is plain concatenation with no separator inserted, so the returned
            ' directory text must already end in one. FileMode.Create truncates any existing file.
            Using stream As IO.Stream = System.IO.File.Open(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.EOMPOPDOJNAGGNBGPAFGKNDKLECOLBCPAMNN() & fileName, System.IO.FileMode.Create)
                Dim rootAttribute As New System.Xml.Serialization.XmlRootAttribute("phrs")
                ' Passing an XmlRootAttribute makes the serializer write the array under a root
                ' element named phrs instead of the default array element name.
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN()), rootAttribute)
                serializer.Serialize(stream, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM)
            End Using
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Failed to save temp gamepad settings: ", ex)
        End Try


        ' This second write sits in its own Try, so a failure while writing the XML file does not
        ' stop the binary copy from being attempted.
        Try
            Using stream As IO.Stream = System.IO.File.Open(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.EOMPOPDOJNAGGNBGPAFGKNDKLECOLBCPAMNN() & "eelmmfcinlhf", System.IO.FileMode.Create)
                ' The same array is written again in binary form to a fixed file name in the same
                ' directory, overwriting any earlier copy.
                Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                formatter.Serialize(stream, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM)
            End Using
        Catch ex As Exception
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Failed to save temp gamepad settings: ", ex)
        End Try
    End Sub

    Public Shared Sub ONHJBINBNGHIPCJFDIFIOJAMAEIPHOLDGADP()
        ' This builds a fresh default instance and serializes it into a memory stream, between the
        ' two paired calls that receive the start and finish messages. Then it closes the stream.
        Dim settingType = GetType(PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN)
        Dim serializer As New Xml.Serialization.XmlSerializer(settingType)
        Dim memory As New IO.MemoryStream
        Dim defaults As New PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN

        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.BMIPJBDBGLMMOMNEBHFNNINMKIBINGODOPCB("Clear gamepad settings to default")
        serializer.Serialize(memory, defaults)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.POLJIBFJCHOFFOMKHPCJMKMPMACDOIDBCNGN("Gamepad settings restored to defaults.")
        memory.Close()

        ' The message appends the value read under the key clver, converted with CStr, and passes
        ' True as the second argument.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.FKMHHAKJJJIAPHILPOAMDBGKLBCFEJEOJMGK("Settings reset as you're running a new version: " & CStr(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FOMCJGEGBOFLACOADFPGMBPLLKKCKIHHBHAI("clver")), True)
    End Sub

    Public Shared Sub ABGJEEMBAJGJNFFAMLDOCDFGFPCAFPGCMKNM(ByVal fileName As String, ByVal mode As BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG)
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(300) Then
            Return
        End If
        ' The path is built by the same concatenation as in the save routine. A missing file is
        ' logged and ends the load without touching the array.
        Dim path As String = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.EOMPOPDOJNAGGNBGPAFGKNDKLECOLBCPAMNN() & fileName
        If Not System.IO.File.Exists(path) Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("LoadGamepadSettingsSimple error. File doesn't exist: " & path, False)
            Return
        End If
        ' count tallies only appended settings. Entries updated through Merge are not counted, so
        ' the final log reports new entries only.
        Dim matched As Boolean = False
        Dim count As Integer = 0
        Dim foundIndex As Integer
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.BMIPJBDBGLMMOMNEBHFNNINMKIBINGODOPCB("load New settings")
        Try
            Dim doc As New System.Xml.XmlDocument
            doc.Load(path)
            ' If this root element is absent, SelectSingleNode returns Nothing and the SelectNodes
            ' call on the next line throws. The Catch below then logs the error, and no nodes are
            ' read.
            Dim rootName As String = "wejfpcflejfpcfsh" 'rootnode
            Dim nodeName As String = "gamepadsetting" 'subnode
            Dim rootNode As System.Xml.XmlNode = doc.SelectSingleNode(rootName)
            Dim nodes As System.Xml.XmlNodeList = rootNode.SelectNodes(nodeName)
            Dim child As System.Xml.XmlNode
            Dim node As System.Xml.XmlNode
            For Each node In nodes
                Dim setting As New PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN
                Dim value As String
                For Each child In node.ChildNodes
                    value = child.InnerText
                    ' Only Name uses this normalized value, so an empty name element becomes
                    ' Nothing. Every other field gets the raw InnerText, so an empty element sets
                    ' that field to an empty string, not Nothing.
                    If value = "" Then value = Nothing
                    ' Element names are lower-cased before matching, so differences in case within
                    ' the file are ignored. For the same reason, the computed case label further
                    ' down can only ever match if its string is all lower case.
                    Select Case child.Name.ToLower

                        Case "name"
                            setting.Name = value
                        Case "laas"
                            setting.HDMCPOEGEDOMNKIJOHKONPJJIPHGIPKJKLCJ = child.InnerText
                        Case "palaas"
                            setting.APPGFPCOJNLKHAKMGDGLLFPOFPHFAHICGHEN = child.InnerText
                        Case "worldtheaimedby"
                            setting.ECDAHBOMGOBMPEPNJIKMLIHEJCBFKBIPAGOP = child.InnerText
                        Case "invertx"
                            setting.FMBBHDJFNGGDABIJBLENMLOCCDMIMKGGJOPM = child.InnerText
                        Case "inverty"
                            setting.AMJKCDAIJMNMHFFIDEKMBMLBBNCADBMCDGEP = child.InnerText
                        Case "xscaleyawinu"
                            setting.KBHCEEEKLDCEKBLJEFBEGKIAOFEAAHFJCJMB = child.InnerText
                        Case "yscalexawinv"
                            setting.NMNLLKPKOIKOAHEFMDDLOCPPCIOPMENIIOOC = child.InnerText
                        Case "rmv"
                            ' The rmv and lmv values are lower-cased here, which makes the later
                            ' comparison of rmv with "name" case-insensitive.
                            setting.GJCDLIFHKPFIOCBECNHAEEACJOKLAGMDODEO = child.InnerText.ToLower
                        Case "lmv"
                            setting.PIILFKFEGLDPPOFNNAPKLMFKBGEIIIKJNAKJ = child.InnerText.ToLower
                        Case "invertlmv"
                            setting.KBPNDDIKJJCGILGCPHCIDPEHFOBJBNOGMMEB = child.InnerText
                        Case "swaplmvh"
                            setting.HGHEEEPOAGDOMFIPCAIMJFDGBCHFANADBHOB = child.InnerText
                        Case "swaprlmv"
                            setting.LGKMLLCNOFLAIANFHIFHDMFPCLBPPDOLOMDA = child.InnerText
                        Case "amen"
                            setting.FCPDMNHKMJGNGBDIGACANOCEPJPKGLJDFKEE = child.InnerText
                        Case "icontype"
                            setting.EABELGGLEOIPHFFGKBGIOGDENMIFDGHCFMBK = child.InnerText
                        Case "vibrationenabled"
                            setting.OGPPGOFGHCGDHMJPIMFLLACEDCMGBMDJCDLH = child.InnerText
                        Case "buttonsvibrationenabled"
                            setting.COGFIGFKEDNBLBGLALDLLABJJNOIDEFHGOCC = child.InnerText
                        Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(21162)
                            setting.EIONCCFLCILMMLEDDGHHDPNNBIHMMKJAEPNJ = child.InnerText
                        Case "hipdvx"
                            setting.BEKBJLDGFFJJPBJMKJHAMMCBJILODKFIHMIK = child.InnerText
                        Case "hipdvy"
                            setting.CGGBLNDIEODOHEHCJIKJKFJBGIDGLAGGJOME = child.InnerText
                        Case "hiplx"
                            setting.NLGPKEBFNLJDBCIJAPMAGDCFPPLDDEMCNPAL = child.InnerText
                        Case "hiply"
                            setting.PDMNOKNEPELKKMKAMJBBMLPCAKNBFGHDGLKF = child.InnerText
                        Case "hipny"
                            setting.DOFPDFIJKJOMHDGNJIAJMAIGOMOABAHCJGJB = child.InnerText
                        Case "hipldn"
                            setting.MHJFCEJDHFLGFMCFCFJDLEGCBHFJCJOBOGDN = child.InnerText
                        Case "hiprn"
                            setting.GIDBLLJCIDGDCEAAAJJALMGHAPIFNPCHPODO = child.InnerText
                        Case "vehvx"
                            setting.HMMPBIPIKJPKMIMAOCIIHKDNBPIBIGCGMPAN = child.InnerText
                        Case "lstbtn"
                            setting.AEHMMOCIBPBPONCIFHHGOAJFIGELPLPNJMFI = child.InnerText
                        Case "ldpoy"
                            setting.NOJNDNCFNHMPEHHOOMFAKJIGABBHPBCAHOPH = child.InnerText
                        Case "lima"
                            setting.LFLKBDEJEDGHHPFOOMFKKJABBDMFKKBEEPME = child.InnerText
                        Case "nvam"
                            setting.EAIMEKIHCAJIIPIGFMKLIGNBLMEPGINNBMJB = child.InnerText
                    End Select
                Next
                matched = False
                If mode = BFFJFJIECFENNBLKDJCHHPGDIKKEMCLBFDGG.Merge Then
                    foundIndex = -1
                    ' The loop starts at 1, so the placeholder slot 0 is never compared. Exit For
                    ' means only the first entry with a matching HipID is updated.
                    For i As Integer = 1 To UBound(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM)
                        ' A HipID of 0 never counts as a match, so settings without an ID always
                        ' fall through to the append logic.
                        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(i).HipID = setting.HipID And DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(i).HipID <> 0 Then
                            foundIndex = i
                            LoadNewGamepadSetting(setting, i)
                            matched = True
                            Exit For
                        End If
                    Next
                End If
                If matched = False Then
                    If setting.Name <> Nothing Then
                        ' ReDim Preserve grows the array by one and keeps the existing entries.
                        ' The new setting goes into the last slot, the one at the new UBound.
                        ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(UBound(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM) + 1)
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(UBound(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM)) = setting
                        count += 1
                    ElseIf setting.GJCDLIFHKPFIOCBECNHAEEACJOKLAGMDODEO = "name" Then
                        ' A setting without a name is kept only if it has a positive HipID or a
                        ' non-empty hipldn value. Its Name is set to an empty string, not left as
                        ' Nothing.
                        If setting.HipID > 0 Or setting.MHJFCEJDHFLGFMCFCFJDLEGCBHFJCJOBOGDN <> "" Then
                            setting.Name = ""

                            ReDim Preserve DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(UBound(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM) + 1)
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(UBound(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM)) = setting
                            count += 1
                        Else
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Ignoring an incomplete gamepad setting", Nothing)

                        End If
                    Else
                        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Ignoring an offloaded gamepad setting", Nothing)

                    End If
                End If
            Next
        Catch ex As Exception
            ' An exception stops processing of any remaining nodes. Settings already appended or
            ' merged before the failure stay in the shared array, and count still reflects them.
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA("Failed to load settings xml:" & ex.ToString, Nothing)
        End Try
        ' This closes the pair opened with the "load New settings" message before the Try, and it
        ' runs whether or not parsing failed.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.POLJIBFJCHOFFOMKHPCJMKMPMACDOIDBCNGN("load counting done")
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(21674) & CStr(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FOMCJGEGBOFLACOADFPGMBPLLKKCKIHHBHAI(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(21704))), False)
        ' This line reports only the appended total, not how many entries Merge updated.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC("Loaded " & count & " new gamepad settings from " & path, False)
    End Sub

    ''' <summary>
    ''' Copies fields from a freshly read setting onto the existing entry at index, for the fields
    ''' listed below. Any other field read from the file is dropped. Any listed field that is
    ''' Nothing on the incoming setting keeps its current value.
    ''' </summary>
    Private Shared Sub LoadNewGamepadSetting(ByVal setting As PMGBIJBBFOLPLEFKJCKABMOPGEEHAAFGINBN, ByVal index As Integer)
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(304) Then
            Return
        End If
        If Not setting.Name Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).Name = setting.Name
        ' The loader assigns raw InnerText, so a field is Nothing here only if its element was
        ' missing from the file or the object's default is Nothing. An element that is present but
        ' empty arrives as an empty string and does overwrite the stored value.
        If Not setting.COGFIGFKEDNBLBGLALDLLABJJNOIDEFHGOCC Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).COGFIGFKEDNBLBGLALDLLABJJNOIDEFHGOCC = setting.COGFIGFKEDNBLBGLALDLLABJJNOIDEFHGOCC
        If Not setting.EIONCCFLCILMMLEDDGHHDPNNBIHMMKJAEPNJ Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).EIONCCFLCILMMLEDDGHHDPNNBIHMMKJAEPNJ = setting.EIONCCFLCILMMLEDDGHHDPNNBIHMMKJAEPNJ
        If Not setting.NLGPKEBFNLJDBCIJAPMAGDCFPPLDDEMCNPAL Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).NLGPKEBFNLJDBCIJAPMAGDCFPPLDDEMCNPAL = setting.NLGPKEBFNLJDBCIJAPMAGDCFPPLDDEMCNPAL
        If Not setting.NMNLLKPKOIKOAHEFMDDLOCPPCIOPMENIIOOC Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).NMNLLKPKOIKOAHEFMDDLOCPPCIOPMENIIOOC = setting.NMNLLKPKOIKOAHEFMDDLOCPPCIOPMENIIOOC
        If Not setting.PDMNOKNEPELKKMKAMJBBMLPCAKNBFGHDGLKF Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).PDMNOKNEPELKKMKAMJBBMLPCAKNBFGHDGLKF = setting.PDMNOKNEPELKKMKAMJBBMLPCAKNBFGHDGLKF
        If Not setting.HGHEEEPOAGDOMFIPCAIMJFDGBCHFANADBHOB Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).HGHEEEPOAGDOMFIPCAIMJFDGBCHFANADBHOB = setting.HGHEEEPOAGDOMFIPCAIMJFDGBCHFANADBHOB
        If Not setting.LGKMLLCNOFLAIANFHIFHDMFPCLBPPDOLOMDA Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).LGKMLLCNOFLAIANFHIFHDMFPCLBPPDOLOMDA = setting.LGKMLLCNOFLAIANFHIFHDMFPCLBPPDOLOMDA

        ' icontype is the last field copied. Fields such as invertx, vibrationenabled or rmv are
        ' never merged onto an existing entry.
        If Not setting.EABELGGLEOIPHFFGKBGIOGDENMIFDGHCFMBK Is Nothing Then DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.PANFJBECDIPGNLOFJEPOEHOIMMFJFDJLEDLM(index).EABELGGLEOIPHFFGKBGIOGDENMIFDGHCFMBK = setting.EABELGGLEOIPHFFGKBGIOGDENMIFDGHCFMBK
    End Sub

#End Region

End Class
End Namespace
