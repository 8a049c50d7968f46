' The tutorial pointer (ControlActionRouter) and the tutorial web frame (BrowserFrame), which nothing else made:
' made when the interface starts, after the two browser panels, and stepped with the interface's frames. The
' pointer's one-time set-up is its Destroy (it puts the pointer's tabs on the GUI root, once); the frame is laid
' out as the browser panels lay out theirs (page view inside, its bar along the top).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Partial Public Class HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD
        Public TutorialPointer As ControlActionRouter
        Public TutorialFrame As UniverseSandbox.BrowserFrame

        Public Sub StartTutorials()
            TutorialPointer = New ControlActionRouter
            TutorialPointer.Destroy()
            TutorialFrame = New UniverseSandbox.BrowserFrame With {.Visible = False}
            Dim width = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GCJOGJOGGFMJACGNHNPCKHACKNMADEHJOEAK
            Dim height = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HEAJJCCJFMPCLBIHIPICDFGGGCCHEPBOFDMD.NLELMFFFFJIJDFEIKCHOCKKLLONHHICCCMPD()
            TutorialFrame.Size = New Squid.Point(width + 20, height - 20)
            TutorialFrame.Browser.Size = New Squid.Point(width, height - 60)
            TutorialFrame.Browser.Position = New Squid.Point(10, 30)
            TutorialFrame.BrowserCtrls.Size = New Squid.Point(width + 10, 20)
            UIClsInstance.Controls.Add(TutorialFrame)
            TutorialFrame.Setup()
            TutorialFrame.ApplySkin()
        End Sub

        Public Sub UpdateTutorials()
            TutorialPointer.Update()
            TutorialFrame.UpdateFrame()
        End Sub
    End Class
End Namespace
