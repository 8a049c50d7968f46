Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ' Path editor parts the callers need: waypoint markers, point state, drawing a path and the
    ' timed guide (written from the callers and the editor's readable copy).
    Partial Public Class CameraScript

        ' The per-frame call of the frame loop: playback of the camera path.
        Public Sub HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            UpdatePlayback()
        End Sub

        ' Removes every waypoint marker body.
        Public Sub MFPGINDLLCKGKAHDCCMKHCPIHOJCNBCDMGAM()
            Dim prefix As String = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(86642)
            For i As Integer = 1 To DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IKCDKINFNPIMLDPKKINICMOCIJBPDNBCKHNM()
                Dim b As Body = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
                If b IsNot Nothing AndAlso b.Name IsNot Nothing AndAlso b.Name.StartsWith(prefix) Then b.IMEHODADIDDBBONLIJEIDOCNIMHPONIEBMFO()
            Next
        End Sub

        ' Adds one marker body per waypoint of both paths (and of the sub-path when it is shown),
        ' tagged with its path number and point index.
        Public Sub CNOPGJMPGOIHJHJKCDENGBEAGNIHIKNBNBKJ()
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(912) Then Exit Sub
            AddMarkers(CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF, 1, 86658)
            AddMarkers(EHIALEIDBNDLBFLANNKPCDJGNFFKDLNCJODL, 2, 86676)
            If IKBMGGJJBBJBNPMJAMLMOJDGEMEBHHEIEKMJ Then AddMarkers(CLGCAABEGHFMJGAFEKPIHOOLFIPPMFNHFJFF.AOAANDCAEBIDABNBHKMBKGHAAGCOGLDHJCAN, 3, 86694)
        End Sub

        Private Sub AddMarkers(ByVal path As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO, ByVal pathNumber As Integer, ByVal nameKey As Integer)
            If path Is Nothing Then Exit Sub
            For p As Integer = 0 To path.HMDCGCDBDFGMGMDANEDOBPKBHFODFNIGACID() - 1
                Dim i As Integer = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH.NJNJJNCNGEBCBBAGHPKIJIIAPPAEPEGMBKPA(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(nameKey) & path.GKPNCDPGCAMGGLPJDBICJFGIAKGMKIKIMEDM(p))
                Dim b As Body = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO(i)
                b.Position = path.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(p)
                b.GOECIPJOOBIPPPMOADFHNKLCGHDLFAJJDDMP().KPLONKGPFANNKPDEKGONNJGNMDCAGDGKFBPE = pathNumber
                b.GOECIPJOOBIPPPMOADFHNKLCGHDLFAJJDDMP().BACOFCKPKOBEILKACEKACELLODMKEOJCIADF = p
            Next
        End Sub

        ' Moves a waypoint to the given position; an unknown path number was already reported.
        Public Sub BDDPJCOHCJKPFFJDAJEAJFLDKAJGELIEILPC(ByVal panelIndex As Integer, ByVal itemIndex As Integer, ByVal state As VectorMath.DVector3)
            Dim panel = JNEGPEKPBDLEEOMCEJOOCJNIDGKLEOOFHAMF(panelIndex)
            If panel Is Nothing Then Exit Sub
            panel.AOJCNGNHDPHMFBCBDAIEGMCIBCNMFAEABPAB(itemIndex, state)
        End Sub

        ' Draws a path sampled from startValue to endValue: mode 0 opaque white, 1 yellow and
        ' 2 green at half alpha; samples as small boxes joined by lines, waypoints as larger boxes.
        Public Sub MCCDBFPLGOHGHGJIJOLMODMNJMEAMDLGIAEI(ByVal path As PILCJLDOONGDMDBFAFDCHPKKAGGNPIHLIPNO, ByVal startValue As Single, ByVal endValue As Single, ByVal stepValue As Single, ByVal colorMode As Integer, ByVal usePathStates As Boolean)
            If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(908) OrElse path Is Nothing Then Exit Sub
            ' The recorded slope message is cleared each draw, so the next sampling can set it anew.
            GKBKHCOLCOAINEHAJEAEBCICJNCHGOHPGFIG = Nothing
            If Not HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM Then Exit Sub
            Dim r As Single = 1, g As Single = 1, bl As Single = 1, a As Single = 1
            If colorMode = 1 Then bl = 0 : a = 0.5F
            If colorMode = 2 Then r = 0 : bl = 0 : a = 0.5F
            Dim c As Integer = EAADJLDHNMNKFPPHHOPFFGFKDBJNLNGHOECA.NFJINKFHMBGMAGNCAPBEEDEBPNLOEDOCKEGK(r, g, bl, a)
            Dim screen = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.LFIDKFOOLAPEHFMKBEICMILPCFIAOAIOLPAH
            Dim sim = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE
            Dim cam = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.ANDFDBIGBELBJGNFAIFBJKCOIGKAKBIHLHCI
            Dim x, y As Single
            Dim prev, cur As TV_3DVECTOR
            For t As Single = startValue To endValue Step stepValue
                Dim s As VectorMath.DVector3
                If HKCAMGNLFLFPFMBPJCJGMPMNMFHGFPJALDMB And Not usePathStates Then
                    s = path.EGHJHOAOCICKCLHCGFBJLMLHEOPONNOPIBCE(t)
                ElseIf IEDJCLKOFOEDKGANDMFHPEHPIKOGNJEOMLAF And Not usePathStates Then
                    s = path.BDKJEHDCCJJHPALJCCNPMEDKIODNMNJLNKLJ(t, False)
                Else
                    s = path.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(t)
                End If
                prev = cur
                cur = sim.CIDEDAAOLPPFINECJNJBOGCIBKNCCHOLCNIB(s)
                If cam.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(cur) Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(cur, x, y)
                    screen.Draw_Box(x - 1, y - 1, x + 1, y + 1, c)
                End If
                ' The first sample has nothing before it, so lines start at the second.
                If t <> startValue Then screen.Draw_Line3D(prev.x, prev.y, prev.z, cur.x, cur.y, cur.z, c)
            Next
            For p As Integer = 0 To path.HMDCGCDBDFGMGMDANEDOBPKBHFODFNIGACID() - 1
                cur = sim.OKHCELLKBGOLBEHBMCAABGEIOGGKKGKGFPFM(path.NPDOACADADNOPKIJEDJCCKDMLDIBMPGBJDLE(p))
                If cam.JIAFLFFGHDKPJHEBANEKLPDCMNPDMFBFKBNN(cur) Then
                    DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.CKGKBBDAMPLJOFLOJAJDCHBIJIDKKKIKAFEG.Project3DPointTo2D(cur, x, y)
                    screen.Draw_Box(x - 5, y - 5, x + 5, y + 5, c)
                End If
            Next
        End Sub

        ' Timed guide: step 1 or 4 past 100/85 ends it, 3 past 70 goes to 2, 2 past 85 goes to 4.
        ' At the end playback stops and the settings saved when it began come back.
        Public Sub JCGBLDLJAEOFLGKKKFAKDOKDHNPKJFLKKEBJ(ByVal progress As Single)
            If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(916) OrElse Not CCGEKJPFBJOBBIFGHDPAEIGDIKEKANEBDGMK Then Exit Sub
            Select Case CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK
                Case 1 : If progress > 100.0F Then CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK = 5
                Case 2 : If progress > 85.0F Then CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK = 4
                Case 3 : If progress > 70.0F Then CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK = 2
                Case 4 : If progress > 85.0F Then CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK = 5
            End Select
            If CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK <> 5 Then Exit Sub
            CCGEKJPFBJOBBIFGHDPAEIGDIKEKANEBDGMK = False
            CLCLMHMDGHCMIKFJLGONEDOLAMMHEJINKEEK = 0
            PEEBBIINFPJGJLPDNDIEELEONKAPJNKMLMJJ = False
            FGIJEPMHGBAJKGHJKOIHLKMDNJHNCFMDOAAG = GOLJKFAGIDGOCGNNGNNNLHEPCMNCGDFHJHDC
            HOAMJNDGELNLAKGNEBCGJMFFLJPDHIGGMINM = AJMGAJBCDBDPJGDALOPPFGIIABLJHNHIMAJE
            If HMHLOJKLHLFCBHBJCKAABIKNAEKOKCGOOBBE Then CNOPGJMPGOIHJHJKCDENGBEAGNIHIKNBNBKJ()
        End Sub
    End Class
End Namespace
