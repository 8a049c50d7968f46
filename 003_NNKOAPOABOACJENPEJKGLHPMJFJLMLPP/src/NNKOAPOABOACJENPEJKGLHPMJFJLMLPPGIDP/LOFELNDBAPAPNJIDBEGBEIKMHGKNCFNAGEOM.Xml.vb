' Reads XML from two sources. The stream functions rewind a MemoryStream, parse it and return the
' lowercased name of its first node, or of the second node when the first has a particular fixed
' name. The Boolean function compares that name with another fixed value. The Sub runs only when a
' numbered check passes: it builds a file path, loads the XML, pulls three child texts from each
' selected node, and hands each complete pair, with its optional note, to another call. The two
' structures only declare public fields that none of these methods touch.
Imports System.Xml
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class LOFELNDBAPAPNJIDBEGBEIKMHGKNCFNAGEOM

        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Function NIAKCPNKOKDHKKEPKONLFLHAFFFEMLPPAGAI(stream As MemoryStream) As String
            Try
                ' Load reads from the current position, so a stream that was just written would
                ' otherwise be read from its end and fail to parse.
                stream.Position = 0L
                Dim rootNode As XmlNode
                Dim doc As New XmlDocument()
                doc.Load(stream)
                ' The first child may be a leading node rather than the real root. When its
                ' lowercased name equals the fixed value and a later child exists, the second
                ' child's name is used instead.
                rootNode = doc.FirstChild
                ' Only the document side is lowercased, so the match is case-insensitive only with
                ' respect to the XML content.
                If rootNode.Name.ToLower() = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34712) AndAlso doc.ChildNodes.Count > 1 Then
                    rootNode = doc.ChildNodes.Item(1)
                End If
                ' The result is always lowercased, so callers comparing against it must use
                ' lowercase text.
                Return rootNode.Name.ToLower()
            Catch ex As Exception
                ' Any failure is logged with its exception and turns into an empty result, so this
                ' function never throws to its caller. Failures include a null stream, malformed
                ' or empty XML, and a document with no children.
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34722), ex)
                Return ""
            End Try
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Function HGGEEAHNGBMGOHPACOPKFKOMJLOFLAFOBJJF(stream As MemoryStream) As Boolean
            ' The comparison is exact and ordinal against a name that is already lowercased. A
            ' parse failure yields the empty result from the function above, not an exception.
            If NIAKCPNKOKDHKKEPKONLFLHAFFFEMLPPAGAI(stream) = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34756) Then
                Return True
            End If
            Return False
        End Function

        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Sub DMDNOANMKHAFBDIBNLHKJNKNLLJGNEBNCJNO(fileName As String)
            Dim count As Integer
            Dim path As String
            Dim child As XmlNode
            Dim nodes As XmlNodeList
            Dim doc As XmlDocument
            Dim noteText As String, keyText As String = Nothing, valueText As String = Nothing
            ' When this check fails, the Sub does nothing at all, not even logging.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(492) Then
                ' The prefix and fileName are joined with no separator added, so the prefix itself
                ' must end in one for the path to be valid.
                path = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.EOMPOPDOJNAGGNBGPAFGKNDKLECOLBCPAMNN() & fileName
                If Not File.Exists(path) Then
                    ' A missing file is reported with a False flag and the method returns before
                    ' any parsing.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34772) & path, False)
                    Return
                End If
                count = 0
                Try
                    doc = New XmlDocument()
                    doc.Load(path)
                    nodes = doc.SelectNodes(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34820))
                    ' The three values are reset at the start of every node. This stops a child
                    ' missing from one node from inheriting the text found in the previous node.
                    For Each item As XmlNode In nodes
                        noteText = ""
                        keyText = Nothing
                        valueText = Nothing
                        ' Each child is looked up relative to the current item, and only its first
                        ' match is taken.
                        child = item.SelectSingleNode(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34862))
                        If child IsNot Nothing Then
                            keyText = child.InnerText
                        End If
                        child = item.SelectSingleNode(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34874))
                        If child IsNot Nothing Then
                            valueText = child.InnerText
                        End If
                        child = item.SelectSingleNode(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34888))
                        If child IsNot Nothing Then
                            noteText = child.InnerText
                        End If
                        ' In VB a string compared with Nothing treats Nothing and an empty string
                        ' as equal. So an empty key or value element counts as missing, just like
                        ' an absent one. The note stays optional and defaults to an empty string.
                        ' For example, a node with key "a" and value "" is logged and skipped, not
                        ' passed on.
                        If Not (keyText = Nothing) And Not (valueText = Nothing) Then
                            ' The arguments are passed in the order key, note, value, not in the
                            ' order they were read.
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JNOHKJIHLEBLLCEPKHCPJNDLOKHMMDNHLGOE.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(keyText, noteText, valueText)
                            count += 1
                        Else
                            ' An incomplete node is logged without an exception, and the loop
                            ' continues with the next node.
                            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(34902), Nothing)
                        End If
                    Next
                Catch ex As Exception
                    ' Any exception stops the remaining nodes from being processed, while entries
                    ' already passed on remain in effect.
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(35024) & ex.ToString(), Nothing)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' A value type with public fields and no behaviour of its own. Assigning it copies every
        ''' field, although string fields still refer to the same string instances.
        ''' </summary>
        Public Structure EINABFMLILKNFFPDFMBEBHBKNNOBPCOIPOCA
            Public NDNENMPPEPCJHCLOIECGDAGAACGEOOHANPMI As Boolean
            Public CNPPMPADGDHJMGOMPMLNEJFFDIAEFICBMMNH As String
            Public OHKGFFFDFBGHFDKMHPEDOKEOLOFCKOHPCLAJ As String
            ''' <summary>
            ''' Because this field is Nullable, it can be left without a value, which is distinct
            ''' from holding 0.
            ''' </summary>
            Public GFIHLELEMFFBPOMPMCOGOFKJKOBIALCENJHA As Nullable(Of Integer)
            Public ACDBEDMOOLKIHJHEDFLPJHGLJPHGNAKDMEMJ As String
            Public JCKPLLBNFNAKLBEIPGPJJJOOKJFABOPPKEDO As String
            Public AAFEADLBHAPJINOHCCLIFPOPMLJJGMOMBAJA As String
            Public GIDBLLJCIDGDCEAAAJJALMGHAPIFNPCHPODO As String
            Public HMMPBIPIKJPKMIMAOCIIHKDNBPIBIGCGMPAN As String
            Public AEHMMOCIBPBPONCIFHHGOAJFIGELPLPNJMFI As String
            Public CBBPMHPJCPLCAPGNNKAOGOJGEECIHCEPEMCA As Boolean
            Public NOJNDNCFNHMPEHHOOMFAKJIGABBHPBCAHOPH As String
            Public LFLKBDEJEDGHHPFOOMFKKJABBDMFKKBEEPME As String
            Public EAIMEKIHCAJIIPIGFMKLIGNBLMEPGINNBMJB As String
            ''' <summary>
            ''' This field holds a VectorMath.DVector3 value inside the structure.
            ''' </summary>
            Public FALHNGDKJCGNBFKAIJJAFNLBOBNBOKPNIDEF As VectorMath.DVector3
            Public MDCECMDNCLCIHHOFNHDCDAFOFCMEEDLMGKMB As String
            Public OECMAOAFFOEHLGGHOIMAFNNILIMNPMOHDLIL As String
            Public IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP As String
            Public KJBNANEDANEBJHMFJNKGNDIFFLDDPPAJBEOF As String
            Public JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK As String
            Public PJAFNPKIHJOAPJGDLKNILMDKFHKGGOEFJGKN As String
            Public GJCDLIFHKPFIOCBECNHAEEACJOKLAGMDODEO As String
            Public KFHMDFMLEDMMCDFJACKNEDPGGACNJMCGALLN As String
            Public NACGPFEECABHKOJPLDANMGBNNMAMHOIIFALK As String
            Public ECJMDEEBMJBLHBIMJLHCHACBKPIGAPGHKKOC As String
            Public DNJGGKNAOIIDKMNMBLIOEDPCCDNMLEILLEDI As String
            Public CDAPADEHFGCJLPPMDJECHKLKDEKJLLKPDCHD As String
            Public MPGHLIIEPAILDHILACGHIDJANMHJFDDFJBFL As String
            Public JFDDOPDMPCBBGJHCFKHFKLMAEDDHLMJJNGNP As String
            Public HNIHPLENOIJBGNNJNNHKPBLEGLAIJEPGMCKA As String
            Public FDLEEPHDMPGBIGDKALCMGEBOOGJEELKGNGGG As String
            Public NNLBFIADPELHCPOBOKLEJFJNMPHDIJMPNJFF As String
            Public PIBLKCBAGNEBLCDINDHHGGBEOFCAELCGDOFL As String
            Public FKCOCDJENDPBMJBHAKLEDJGGPLNIKIPMHFHF As String
            Public BKGJIONGOLHCCDHCCIOENAOJPDACKIEJLEGK As String
            Public NIEAHCGNPNPNOBBLIKLCBOMFNPNLOICFOOOA As String
            Public DPBIOIGAMCAMGKIJAFHHGMBGBIIOOOJNDEIG As Integer
            Public COGFIGFKEDNBLBGLALDLLABJJNOIDEFHGOCC As String
            Public EIONCCFLCILMMLEDDGHHDPNNBIHMMKJAEPNJ As String
            Public BEKBJLDGFFJJPBJMKJHAMMCBJILODKFIHMIK As String
            Public CGGBLNDIEODOHEHCJIKJKFJBGIDGLAGGJOME As String
            Public APPGFPCOJNLKHAKMGDGLLFPOFPHFAHICGHEN As String
        End Structure

        ''' <summary>
        ''' A second field-only value type. Copying it shares the string array held in the String()
        ''' field, so changes to that array's elements are seen by every copy.
        ''' </summary>
        Public Structure OCABEHOPJLDDJKNLHFAKKEIKKOOFDKCJANOL
            Public BMHPANIFDGPIKDOPNCNOCPHPOMOBDPNEKLFP As Boolean
            Public CLNBCMLMCKIHGOPACOBGBCJJPOAEHJLPKDEJ As Double
            Public INEBFKHLBJDHPHNKFDMLFOEEBDBKHJALOMOB As Double
            Public ODFBEGLBAMJPEINLPEGMMNOGAHLDNMLOHJAE As String
            Public AECCABHBGNDAEBNDBGLMLLCMJLBJNHOJJODE As String
            Public IKJDOAIJLHBBPJJOGKLFIKCPIBEAKKPAHFOA As String()
            Public NNNDLJELIIHFLFKLCCEHIBNFKOMMLGHMCFHG As String
            Public LKAGHFDNEDLLJNDJFAAHMMDFMLLJENGCCEIG As String
            Public AALHKCMBHPDDJJGNOLKCIHJHBHJGHDBEHJAO As String
            Public EHGHGDGPDBHCPPPDNNJCMBJFHFIKEAOMEAOG As String
            Public DKDDCMHONJECHNMAPCONEENELFDOAMHJPLAN As Integer
            Public ACKFENGLDIAKNGBOPKCHELMJLAAKALAEAMAK As Integer
            Public ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI As String
            Public CAILNBIENHDIMCDELCPFGCIMMNHBILJNOFAL As String
            Public JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG As Boolean
            Public CCHDJCBAICAJDIIIAAHFPLFGLGHHINEOLFHF As String
            Public AKDCOAFDMAOLBGOKECCNPNPOAHECPKMBCKPI As String
            Public DHOLBHCEEFHKEFOGMBFBIALFIIJKBJHOHKDO As Boolean
            Public JODJMHOGDLPGPEAGOANOAIIBJJCAILHBNNDF As Boolean
            Public HEBJBLHLOLGFOJKEHGOHGNAEHDNOFKFIJHAJ As Boolean
            Public IFKEAPLAMJIEIDBEFLMGGLNONBDBIFHBPFKF As Boolean
            Public HFCGHFPHBDFJBJEMPLDBNACNDOGGGLEGIKPH As Single
        End Structure
    End Class
End Namespace
