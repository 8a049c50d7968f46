' Holds a table from token to text, filled from an XML file, and answers lookups from it. The
' constructor creates the empty table, LoadLanguage clears it and refills it from one language
' column of the file, and GetString reads it. Only LoadLanguage writes to the table, so lookups
' made before any load, or after a failed one, get the fallback text.
Imports System.Xml
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class SteamStrings
        ''' <summary>
        ''' Keys use the default case-sensitive string comparer, and each key holds the text of the
        ''' last language loaded.
        ''' </summary>
        Private stringTable As Dictionary(Of String, String)


        Public Function GetString(ByVal token As String) As String
            ' A token loaded with an empty value returns the empty string, not the fallback.
            If stringTable.ContainsKey(token) Then Return stringTable.Item(token)
            ' An unknown token comes back wrapped between two looked-up strings instead of raising
            ' an error.
            Return (FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36840) & token & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36854))
        End Function

        Public Sub LoadLanguage(ByVal language As String)
            ' Nothing happens unless the check with 516 returns True, and then the current table
            ' is kept as it is.
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(516) Then
                Dim Fname = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.EOMPOPDOJNAGGNBGPAFGKNDKLECOLBCPAMNN() & FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36912)
                ' A missing file is only logged, and the table is not cleared.
                If Not System.IO.File.Exists(Fname) Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(36940) & Fname, False)
                    Return
                End If

                ' From here on, a failure leaves the table empty or holding only the entries read
                ' before the error.
                stringTable.Clear()
                Try
                    Dim xmlDoc As New XmlDocument
                    ' With no resolver, external DTDs and entities named in the file are not
                    ' fetched.
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.Load(Fname)
                    Dim xNodes As XmlNodeList = xmlDoc.SelectNodes(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(37006))
                    Dim xToken As String
                    Dim xValue As String
                    For Each xItem As XmlNode In xNodes
                        xToken = ""
                        xValue = ""
                        Dim xInnerNode As XmlNode = xItem.SelectSingleNode(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(37038))
                        If Not (xInnerNode Is Nothing) Then
                            xToken = xInnerNode.InnerText
                        End If

                        ' The language argument is used as an XPath relative to each item,
                        ' normally a child element name. An item without that child still stores
                        ' its token with an empty value.
                        xInnerNode = xItem.SelectSingleNode(language)
                        If Not (xInnerNode Is Nothing) Then
                            xValue = xInnerNode.InnerText
                        End If

                        ' A repeated token makes Add throw, which ends the loop in the Catch below
                        ' and keeps the earlier entries.
                        If xToken <> "" Then stringTable.Add(xToken, xValue)
                    Next
                Catch ex As Exception
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(37046), False)
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(ex.ToString, False)
                End Try
            End If
        End Sub

        Public Sub New()
            stringTable = New Dictionary(Of String, String)
        End Sub
    End Class
End Namespace
