Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' Session 5 audit of first-commit methods nothing called: the ones the running program expects, run through its code.
<Collection("Program globals")>
Public Class UncalledMiscTests
    ' Job: the updater's frame step runs with the shown interface's frames: once more than 1000 frames have passed
    ' since the start, the stored flag of an update the user let install itself opens the updater's page in the
    ' web-page panel (open at the start, so it switches to that page), once, and the flag is cleared.
    <Fact> Public Sub InterfaceFrameShowsTheNoticeAfterAnUpdate()
        StartGlobals()
        Dim ui = StartTests.ShownInterface()
        Dim flag = G.KCAIHOECKIKLDBEMMPLNFPGEEDMJPPHLPOLI.IMGMHMPMPAAHIDOGMBOIEAFCKKHPHBGNGEMC
        flag.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(True)
        Try
            For i = 1 To 1000
                G.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.HMIOMHGNDGKPODFCOIDKHDNCBOCCOHCJBGKP(True)
            Next
            ui.HBDJNKMOJMBFDOLIBLKNOFPEINJPEPLMPPFL()
            Assert.Equal("False", flag.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM())
            Assert.True(ui.PageSwitchPending)
        Finally
            flag.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(False)
        End Try
    End Sub
End Class
