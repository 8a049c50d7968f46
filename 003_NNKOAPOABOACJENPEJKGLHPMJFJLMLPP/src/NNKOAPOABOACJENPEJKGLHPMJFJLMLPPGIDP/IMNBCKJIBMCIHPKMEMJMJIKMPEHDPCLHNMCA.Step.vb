Imports DVec = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.VectorMath.DVector3

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class IMNBCKJIBMCIHPKMEMJMJIKMPEHDPCLHNMCA
        ' One simulation step of the string: its ends ride on the two bodies' surfaces, each
        ' segment pulls like a damped spring when stretched past its rest length (a string does not
        ' push), the inner points move under those pulls and the ends pull on the bodies. A body
        ' that has gone ends the string.
        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            If Not PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ OrElse MassPoints Is Nothing Then Exit Sub
            Dim sim = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
            If Not (sim.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(FromIndex) AndAlso sim.HBOODJEEFLMCJLCNPDFDJGDFANOOBCMCABEM(ToIndex)) Then
                CMJAMPIAHKGJIGFJHOFPAAMNMAJAGIFPEPLG()
                Exit Sub
            End If
            Dim b1 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(FromIndex)
            Dim b2 = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(ToIndex)
            Dim n As Integer = MassPoints.GetUpperBound(0)
            Dim dt As Double = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.OJCGMKCHBKEDDMGPAOOGNCEGKBIMNPIACMMH()
            If n < 1 OrElse dt <= 0 Then Exit Sub
            ' Sub-steps keep each spring step within the stable range of the explicit update.
            Dim limit As Double = Double.MaxValue
            For i As Integer = 1 To n
                Dim m As Double = Math.Min(MassPoints(i - 1).IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP, MassPoints(i).IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP)
                If Segments(i).FAABIAHEOKNPMINNHLJPFPIGHPBBDAHGECAI > 0 AndAlso m > 0 Then limit = Math.Min(limit, 0.5 * Math.Sqrt(m / Segments(i).FAABIAHEOKNPMINNHLJPFPIGHPBBDAHGECAI))
            Next
            Dim steps As Integer = CInt(Math.Min(100, Math.Max(1, Math.Ceiling(dt / limit))))
            Dim h As Double = dt / steps
            Dim force(n) As DVec
            For s As Integer = 1 To steps
                Dim dir As DVec = (b2.Position - b1.Position).HLCIALELNIOCLLBHBALBIKBNHPNJMOEGJDKN()
                MassPoints(0).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = b2.Position - dir * b2.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                MassPoints(0).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = b2.Velocity
                MassPoints(n).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = b1.Position + dir * b1.JMAPJLBHMDENJDGLEPNONMEMOFMEICHLEEHK
                MassPoints(n).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = b1.Velocity
                For i As Integer = 0 To n
                    force(i) = New DVec(0, 0, 0)
                Next
                For i As Integer = 1 To n
                    Dim seg = Segments(i)
                    Dim d As DVec = MassPoints(i).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO - MassPoints(i - 1).BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO
                    Dim len As Double = d.EDIMFAICMKDPLNAEBDMBMKIGOJHDJABOFFEI()
                    Dim stretch As Double = len - seg.CONNOMGNKHEAAHAMPOBCDOIPKHJDGMPBMDAF
                    seg.DGJCGFABDFMGMONFGEFINNGINBELLEDLNEHN = If(seg.CONNOMGNKHEAAHAMPOBCDOIPKHJDGMPBMDAF > 0, Math.Max(0, stretch) / seg.CONNOMGNKHEAAHAMPOBCDOIPKHJDGMPBMDAF, 0)
                    If stretch > 0 AndAlso len > 0 Then
                        Dim u As DVec = d / len
                        Dim closing As Double = (MassPoints(i).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI - MassPoints(i - 1).GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI).FPLNLGFKHGJEIIAKDNGGIEEJDAPFIGHLGIAL(u)
                        Dim pull As Double = Math.Max(0, seg.FAABIAHEOKNPMINNHLJPFPIGHPBBDAHGECAI * stretch + seg.KPBELAANNNEFELMOLCFIJPKOCDHIDANCGPCG * closing)
                        force(i - 1) = force(i - 1) + u * pull
                        force(i) = force(i) - u * pull
                    End If
                Next
                For i As Integer = 1 To n - 1
                    With MassPoints(i)
                        If .IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP > 0 Then .GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI = .GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI + force(i) * (h / .IGDACIMLPLIGKMOLMCPILFKECLBOIEBCJBAP)
                        .BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO = .BKLEJBELHJKEEGCDMCNEPMAMDOJFNDAFLCKO + .GLKMFJNEJEBPGNFFINKFMPHDMDKFMHNILFFI * h
                    End With
                Next
                ' Body masses are in Earth masses.
                If b2.Mass > 0 Then b2.Velocity = b2.Velocity + force(0) * (h / (b2.Mass * MASS_EARTH))
                If b1.Mass > 0 Then b1.Velocity = b1.Velocity + force(n) * (h / (b1.Mass * MASS_EARTH))
            Next
        End Sub
    End Class
End Namespace
