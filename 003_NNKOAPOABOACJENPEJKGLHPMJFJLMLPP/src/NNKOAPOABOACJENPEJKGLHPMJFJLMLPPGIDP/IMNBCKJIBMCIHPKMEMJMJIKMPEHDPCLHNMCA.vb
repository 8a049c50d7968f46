' Builds a string of mass points between two bodies, draws it, and switches it off. The build
' method checks a global condition and that both body indices pass a check. It then spaces
' NoSubs+1 points evenly along the shortened line between the bodies and fills the segments
' joining them. It sets each point's mass and velocity, and reports positions and the total mass.
' The public flag it sets to True is what allows drawing, so the arrays exist before the draw
' method reads them. The deactivate method clears that flag.
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ''' <summary>
    ''' A string of mass points stretched between two bodies.
    ''' </summary>
    Public Class IMNBCKJIBMCIHPKMEMJMJIKMPEHDPCLHNMCA

#Region "Fields"

        ''' <summary>
        ''' Body indices recorded at build time.
        ''' </summary>
        Private FromIndex As Integer
        Private ToIndex As Integer

        ''' <summary>
        ''' Set True by the build method once both bodies pass the check, and False by the
        ''' deactivate method; drawing happens only while it is True.
        ''' </summary>
        Public PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ As Boolean
        Private StoredValue As Double
        Private MassPoints() As IMEHAIADJEDHFPCHONFAEDPDCBCMHAHBHAPK 'The mass points
        ''' <summary>
        ''' Both arrays hold NoSubs+1 entries (0..NoSubs). Segment i joins points i-1 and i, so
        ''' Segments(0) is created but never given values.
        ''' </summary>
        Private Segments() As OPAHCFCCCPEHJDCFMMJIJOMCBMLKDFOCPDOM 'The segments between the mass points
#End Region

        ''' <summary>
        ''' Marks the edge as inactive.
        ''' </summary>
        Public Sub CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
            PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False 'Mark as dead edge
        End Sub

        ''' <summary>
        ''' Draws one 3D line per segment, only when the global check passes and the string is
        ''' active.
        ''' </summary>
        Public Sub AJLGMPFBIOCLBCGECFGBIIGPLCAPDBPGPHLI()
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1544) Then
                If PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True Then
                    Dim first As Integer = 1
                    Dim i As Integer

                    Dim p1 As TV_3DVECTOR
                    Dim p2 As TV_3DVECTOR
                    Dim lineColor As Integer


                    For i = first To Segments.GetUpperBound(0)
                        ' Each point's position is converted to a TV_3DVECTOR before it is passed
                        ' to Draw_Line3D.
                        p1 = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CIDEDAAOLPPFINECJNJBOGCIBKNCCHOLCNIB(MassPoints(i - 1).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO)
                        p2 = BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.CIDEDAAOLPPFINECJNJBOGCIBKNCCHOLCNIB(MassPoints(i).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO)
                        ' The colour comes from the segment's own field, so it can differ from
                        ' segment to segment.
                        lineColor = AOLECOHFMGNJHHNFPMCBHHHNOHAGLKACPAEC.KCFDABCOMKEBPHBEPJLPFCDHLCIPEGJNPCKJ(CSng(Segments(i).DGJCGFABDFMGMONFGEFINNGINBELLEDLNEHN), 0.0F, 0.25F).HHGLOKEPALBAMMLKDMBHIKNFIFDHGHINABCF()
                        If i = 1 Then
                            LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Line3D(p1.x, p1.y, p1.z, p2.x, p2.y, p2.z, lineColor, Color.DimGray.ToArgb)
                        Else
                            LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH.Draw_Line3D(p1.x, p1.y, p1.z, p2.x, p2.y, p2.z, lineColor, Color.DimGray.ToArgb)
                        End If
                    Next

                End If
            End If
        End Sub

        ''' <summary>
        ''' Begins the procedure of creating a new edge between body P1 and body P2.
        ''' </summary>
        ''' <param name="P1">Index of the first body.</param>
        ''' <param name="P2">Index of the second body.</param>
        Public Sub LDKKONNPECFLFEGOANAKMKALHDMBKAMHMIPO(ByVal P1 As Integer, ByVal P2 As Integer)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(1552) Then
                Dim StringLength As Single
                Dim LengthPerSub As Double
                Dim NoSubs As Integer
                ' NoSubs must be positive, because it is a divisor below for both the length per
                ' segment and the velocity weights.
                NoSubs = GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.HFPMHEPJBOLLPBLNMBELICBEBJJIOPJKMHMK 'The number of sub-segments.

                ' If either index fails the check, nothing changes, and the flag and arrays keep
                ' their previous state.
                If BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(P1) And BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(P2) Then
                    FromIndex = P1
                    ToIndex = P2

                    PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = True
                    Dim FirstPosition As VectorMath.DVector3
                    Dim LastPosition As VectorMath.DVector3
                    Dim V As VectorMath.DVector3
                    V = (HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P2).Position - HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P1).Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN() 'The unit vector along the line.

                    ' ReDim without Preserve drops any earlier points and segments before the new
                    ' ones are built.
                    ReDim MassPoints(NoSubs)
                    ReDim Segments(NoSubs)
                    ' Each end is moved inward along V by that body's own field. Example: P1 at
                    ' x=0 with 1 and P2 at x=10 with 2 give FirstPosition x=1, LastPosition x=8,
                    ' length 7.
                    LastPosition = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P2).Position - V.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P2).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)
                    FirstPosition = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P1).Position + V.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P1).JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK)
                    'The start and end coordinates of this edge. (We shrink the ends a little to look better.)
                    StringLength = CSng(VectorMath.PAGGCIDGCIKKCGPEPHAPPLDICPKJOHNMOOHO(LastPosition, FirstPosition))
                    ' Continuing the example with NoSubs = 4, LengthPerSub = 7/4 = 1.75.
                    LengthPerSub = StringLength / NoSubs


                    ' The two end positions are reported, each under text fetched by a numeric
                    ' key.
                    JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.NODCFHIGPGOPLHKKNAENIILPMLACMHIPCAHL(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115702), LastPosition, True)
                    JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.NODCFHIGPGOPLHKKNAENIILPMLACMHIPCAHL(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115720), FirstPosition, True)
                    Dim Tension As Double
                    ' The code uses this value as mass per unit length: a point's mass is Tension
                    ' times the length it covers.
                    Tension = GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.JJKCIBKIHGIIPFDBJCFNOBJMKMCNEMFGFAHH


                    Dim Mass As Double = 0
                    Dim Bgn As Integer = 0
                    Dim I As Integer


                    'Find the masses of the sub-segments and the rope.
                    For I = Bgn To NoSubs

                        MassPoints(I) = New IMEHAIADJEDHFPCHONFAEDPDCBCMHAHBHAPK
                        Segments(I) = New OPAHCFCCCPEHJDCFMMJIJOMCBMLKDFOCPDOM

                        ' Point 0 has no point before it, so only segments 1..NoSubs get values.
                        If I > 0 Then
                            With Segments(I)
                                .KPBELAANNNEFELMOLCFIJPKOCDHIDANCGPCG = GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.KOPKLCPGGDHMEDABNHCJOJDENAANJFINAEIL
                                .CONNOMGNKHEAAHAMPOBCDOIPKHJDGMPBMDAF = LengthPerSub
                                .FAABIAHEOKNPMINNHLJPFPIGHPBBDAHGECAI = GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.FINDEJKEOPILPGPNCCAMOCJLBIGAGNCKMAJG * GJLKNNEEJDHJBPILIAIOEAMOMFDJGOHMGAEF.ONINHBAFCAFGMFLEJGIFOOAHHJPMAACOJBFC
                                .GMIPANFFNDCGNDBLOBBLEBFDCLHLMBLFAECH = Tension
                            End With
                        End If

                        'Only the two ends get half.
                        If (I = 0 Or I = NoSubs) Then
                            ' This makes the masses add up to Tension × StringLength. Example:
                            ' Tension 2, LengthPerSub 1.75, NoSubs 4 gives ends of 1.75, three
                            ' inner points of 3.5, and a total of 14.
                            MassPoints(I).IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = Tension * LengthPerSub / 2
                        Else
                            MassPoints(I).IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP = Tension * LengthPerSub
                        End If
                        Mass += MassPoints(I).IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP
                        ' Points run backward from the P2 end: point 0 sits at LastPosition and
                        ' point NoSubs at FirstPosition (x=8, 6.25, 4.5, 2.75, 1 in the example).
                        MassPoints(I).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = LastPosition - V.AJDHMLBPDKEOKDOGINLFKGNBPLPIBFFPDAAL(I * LengthPerSub)
                        MassPoints(I).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P1).Velocity * (CDbl(I) / CDbl(NoSubs))
                        With MassPoints(I)
                            .GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI += HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(P2).Velocity * (CDbl(NoSubs - I) / CDbl(NoSubs))
                            ' Each new point's position is reported the same way as the ends.
                            JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.NODCFHIGPGOPLHKKNAENIILPMLACMHIPCAHL(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115736), MassPoints(I).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO, True)
                        End With
                    Next

                    ' The summed mass is multiplied by a fixed factor and formatted with the
                    ' argument 3. It is then appended to looked-up text and passed to the output
                    ' call.
                    EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(115746) & FFBCGOKKCFMBFOLANGAILFCIBJAFBMPNNOMH(Mass * 1.6740324092674436E-25, 3))
                End If
            End If
        End Sub
    End Class
End Namespace
