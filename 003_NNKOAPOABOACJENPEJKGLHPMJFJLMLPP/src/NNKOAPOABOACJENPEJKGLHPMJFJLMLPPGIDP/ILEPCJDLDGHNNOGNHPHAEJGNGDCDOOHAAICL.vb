Imports Squid


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ILEPCJDLDGHNNOGNHPHAEJGNGDCDOOHAAICL
    Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI

    Public LLFAJIMMMNPCPEONEOLEKEKPJPDEOHLAGIAK As Frame

    Public WithEvents ReadObjData As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents SaveObjData As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents MergeStarData As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents ToggleLicense As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents Trial15 As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents TrialHalf As DKAAMDJIEJLNHODICPEFOHFLPGLKCCAHJCJL
    Public WithEvents SteamStuff As DIEJOKGODHPJCNNIOMDODDANPPABJDNBPFKD

    Public Sub FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        SteamStuff.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()

        ReadObjData.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213506)
        SaveObjData.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213540)
        MergeStarData.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213568)
        ToggleLicense.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213594)
        Trial15.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213626)
        TrialHalf.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213664)

    End Sub

    Public Sub INJEHHPLNAOBNPMJOCIJHAOOOGDKGKJMPMIC()
        SteamStuff.INJEHHPLNAOBNPMJOCIJHAOOOGDKGKJMPMIC()

    End Sub

    ''' <summary>
    ''' Runs when Trial15 is clicked; the handler names do not match the buttons they serve.
    ''' </summary>
    Private Sub ReadObjFunc(ByVal a As Squid.Control) Handles Trial15.OnMouseClick
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213696))
        ' Clears the licence before the trial values are set, so the player is always put into
        ' trial mode.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OHMPBKHDFFONKCPLKGFEBMDMHBCDMHEKNEII = 3585
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.GJAEAIINMNHCJALMMLPAMCEMMFNPJCJAIADM = False
        ' The limit is assigned before this call here, but after it in the TrialHalf handler.
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.BNMELECNAPAOHLGHIGIHLDKFMFJGIIEIHCBG()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.PKJMMKFNJOJAGIDMMIIBGNEDJIEBKKKCFEFJ()
    End Sub

    ''' <summary>
    ''' Runs when TrialHalf is clicked; it sets the same state as the Trial15 handler but with a
    ''' limit of 1790.
    ''' </summary>
    Private Sub SaveObjFunc(ByVal a As Squid.Control) Handles TrialHalf.OnMouseClick
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213742))
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.GJAEAIINMNHCJALMMLPAMCEMMFNPJCJAIADM = False
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.BNMELECNAPAOHLGHIGIHLDKFMFJGIIEIHCBG()
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OHMPBKHDFFONKCPLKGFEBMDMHBCDMHEKNEII = 1790
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.PKJMMKFNJOJAGIDMMIIBGNEDJIEBKKKCFEFJ()
    End Sub

    ''' <summary>
    ''' Runs when ToggleLicense is clicked and flips OwnLicense.
    ''' </summary>
    Private Sub MergeStarFunc(ByVal a As Squid.Control) Handles ToggleLicense.OnMouseClick
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GEFFDNINOGDEPPLLFPPDPNIBNKGIJLCKLEHP(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213806))
        If DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense = True Then
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense = False
        Else
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense = True
        End If
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.ABJFAGDIAGNAPPHBHOPLEEDFBLGIJPMAODNK.PKJMMKFNJOJAGIDMMIIBGNEDJIEBKKKCFEFJ()
    End Sub

    ''' <summary>
    ''' Runs when ReadObjData is clicked.
    ''' </summary>
    Private Sub ToggleKEY(ByVal a As Squid.Control) Handles ReadObjData.OnMouseClick
        BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.AAEEIPKOCCPPFBOBDKBAPNDCMNCEACEGFMFO()
    End Sub

    ''' <summary>
    ''' Runs when SaveObjData is clicked.
    ''' </summary>
    Private Sub TrailHalf(ByVal a As Squid.Control) Handles SaveObjData.OnMouseClick
        BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.NIMFEHKNODJEKOAEGDLDMEAJELPNBGGLAHLF(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213852))
    End Sub

    ''' <summary>
    ''' Times four ways of reading six million integers: indexed List, indexed array, For Each over
    ''' the List and For Each over the array. Nothing runs when flag 3812 is set.
    ''' </summary>
    Private Sub ReadObjFunc2()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3812) Then
        Else
            ' The capacity is preset to the final count, so the adds never grow the list.
            Dim list As New List(Of Integer)(6000000)
            ' The fixed seed fills the list with the same values, 0 to 4999, on every run.
            Dim generator As New Random(12345)
            For i As Integer = 0 To 5999999
                list.Add(generator.Next(5000))
            Next
            Dim arr As Integer() = list.ToArray()
            Dim check As Integer = 0
            Dim watch As Stopwatch = Stopwatch.StartNew()
            ' Each timing covers 10 passes over 6,000,000 items, so 60,000,000 iterations,
            ' including one Random.Next call per iteration.
            For rpt As Integer = 0 To 9
                ' The count is read once per pass, while the array loop reads Length in its bound.
                Dim len As Integer = list.Count
                For i As Integer = 0 To len - 1
                    check += list(i)
                    check = 0
                    check = generator.Next(5000)
                Next
            Next
            watch.Stop()
            ' The printed check is the last random draw, not a sum of the items.
            Console.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213882), watch.ElapsedMilliseconds, check)

            check = 0
            watch = Stopwatch.StartNew()
            For rpt As Integer = 0 To 9
                For i As Integer = 0 To arr.Length - 1
                    check += arr(i)
                    check = 0
                    check = generator.Next(5000)
                Next
            Next
            watch.Stop()
            Console.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213928), watch.ElapsedMilliseconds, check)

            check = 0
            watch = Stopwatch.StartNew()
            For rpt As Integer = 0 To 9
                For Each item As Integer In list
                    check += item
                    check = 0
                    check = generator.Next(5000)
                Next
            Next
            watch.Stop()
            Console.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(213976), watch.ElapsedMilliseconds, check)

            check = 0
            watch = Stopwatch.StartNew()
            For rpt As Integer = 0 To 9
                For Each item As Integer In arr
                    check += item
                    check = 0
                    check = generator.Next(5000)
                Next
            Next
            watch.Stop()
            Console.WriteLine(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(214030), watch.ElapsedMilliseconds, check)
            ' Blocks until a line is entered on the console.
            Console.ReadLine()
        End If
    End Sub

    ''' <summary>
    ''' Runs when MergeStarData is clicked.
    ''' </summary>
    Private Sub GetVelocityFunc(ByVal a As Squid.Control) Handles MergeStarData.OnMouseClick
        BDHFPNNHJOCELEOEGJPOKNLLMLCJFJFEGPEI.LJBJKEKKMOGJLHGLIPANGJKPADJMBHCABEEK()
    End Sub

End Class
End Namespace
