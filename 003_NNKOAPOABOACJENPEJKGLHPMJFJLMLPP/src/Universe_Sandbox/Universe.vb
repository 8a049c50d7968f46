Imports MTV3D65
Imports SlimDX
Imports System.Drawing

Imports Squid

Namespace Universe_Sandbox
Partial Public Class Universe

#Region "Declarations"

#Region "Basic Stuff"

#Region "D3D Initialization"
#End Region

#End Region

#Region "Universe Sandbox 2 variables"


#End Region

#End Region

#Region "Universe Functions"

    ''' <summary>
    ''' NoInlining keeps this method as its own call frame, so the JIT never folds it into a caller.
    ''' Leave the attribute in place when moving or renaming the method.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Sub LoadTourScripts()
        ' Every later step depends on this one check. If text 884 is not available, nothing runs:
        ' both tours, the caption list, the view mode and both display options all keep whatever
        ' they held before.
        If TextResources.Instance.IsAvailable(884) Then
            ' The list is cleared before it is refilled, so calling this method again replaces the
            ' steps instead of appending a second copy.
            TourScript1.Clear()
            ' Each step takes a start time, three texts and six numeric settings, in that order.
            ' Start times rise strictly down each list, and this first step sits at -1, before
            ' time zero. A new step should go in at the place its time belongs.
            TourScript1.AddStep(-1F, TextResources.Instance.GetText(51188), TextResources.Instance.GetText(51208), TextResources.Instance.GetText(51228), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(0F, TextResources.Instance.GetText(51248), TextResources.Instance.GetText(51268), TextResources.Instance.GetText(51288), 0F, 0F, 0F, 0.8117647F, 0F, 0F)
            TourScript1.AddStep(5F, TextResources.Instance.GetText(51308), TextResources.Instance.GetText(51328), TextResources.Instance.GetText(51348), 0F, 0F, 0F, 0F, 0F, 0F)
            ' Both tours have a step at time 15 with -1 as the first and fourth settings and zeros
            ' elsewhere. Keep the two rows alike if one of them changes.
            TourScript1.AddStep(15F, TextResources.Instance.GetText(51368), TextResources.Instance.GetText(51390), TextResources.Instance.GetText(51410), -1F, 0F, 0F, -1F, 0F, 0F)
            TourScript1.AddStep(21F, TextResources.Instance.GetText(51432), TextResources.Instance.GetText(51456), TextResources.Instance.GetText(51478), 0.2470589F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(28F, TextResources.Instance.GetText(51500), TextResources.Instance.GetText(51522), TextResources.Instance.GetText(51546), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(33F, TextResources.Instance.GetText(51568), TextResources.Instance.GetText(51592), TextResources.Instance.GetText(51618), 0.9960001F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(35F, TextResources.Instance.GetText(51640), TextResources.Instance.GetText(51664), TextResources.Instance.GetText(51690), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(37F, TextResources.Instance.GetText(51710), TextResources.Instance.GetText(51736), TextResources.Instance.GetText(51764), 0.7882353F, 0F, 0F, 0F, 0F, 0F)
            ' This is the only step in either tour with a nonzero third or sixth setting. The next
            ' step keeps the sixth setting at -1, and the one after that returns it to 0.
            TourScript1.AddStep(39F, TextResources.Instance.GetText(51780), TextResources.Instance.GetText(51808), TextResources.Instance.GetText(51838), 0.8352941F, 0F, 1F, 0F, 0F, -1F)
            TourScript1.AddStep(41F, TextResources.Instance.GetText(51854), TextResources.Instance.GetText(51884), TextResources.Instance.GetText(51916), 0.8588235F, 0F, 0F, 0F, 0F, -1F)
            TourScript1.AddStep(43.5F, TextResources.Instance.GetText(51936), TextResources.Instance.GetText(51968), TextResources.Instance.GetText(52002), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(45F, TextResources.Instance.GetText(52030), TextResources.Instance.GetText(52062), TextResources.Instance.GetText(52096), 0.4117647F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(47.4F, TextResources.Instance.GetText(52126), TextResources.Instance.GetText(52160), TextResources.Instance.GetText(52192), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(52.5F, TextResources.Instance.GetText(52224), TextResources.Instance.GetText(52258), TextResources.Instance.GetText(52292), 0F, 0F, 0F, 0F, 0F, 0F)
            ' From here to 61.2 the steps are exactly one time unit apart, for example 57.2 - 56.2
            ' = 1.
            TourScript1.AddStep(56.2F, TextResources.Instance.GetText(52324), TextResources.Instance.GetText(52358), TextResources.Instance.GetText(52392), 0.9995F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(57.2F, TextResources.Instance.GetText(52426), TextResources.Instance.GetText(52460), TextResources.Instance.GetText(52494), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(58.2F, TextResources.Instance.GetText(52528), TextResources.Instance.GetText(52562), TextResources.Instance.GetText(52596), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(59.2F, TextResources.Instance.GetText(52630), TextResources.Instance.GetText(52664), TextResources.Instance.GetText(52698), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(60.2F, TextResources.Instance.GetText(52742), TextResources.Instance.GetText(52776), TextResources.Instance.GetText(52820), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(61.2F, TextResources.Instance.GetText(52864), TextResources.Instance.GetText(52898), TextResources.Instance.GetText(52940), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(75F, TextResources.Instance.GetText(52984), TextResources.Instance.GetText(53026), TextResources.Instance.GetText(53070), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(80F, TextResources.Instance.GetText(53114), TextResources.Instance.GetText(53156), TextResources.Instance.GetText(53200), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(85F, TextResources.Instance.GetText(53244), TextResources.Instance.GetText(53288), TextResources.Instance.GetText(53332), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(90F, TextResources.Instance.GetText(53376), TextResources.Instance.GetText(53420), TextResources.Instance.GetText(53464), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript1.AddStep(95F, TextResources.Instance.GetText(53508), TextResources.Instance.GetText(53552), TextResources.Instance.GetText(53596), 0F, 0F, 0F, 0F, 0F, 0F)
            ' The second tour is cleared and rebuilt in the same way as the first, so repeated
            ' calls never duplicate its steps.
            TourScript2.Clear()
            TourScript2.AddStep(-1F, TextResources.Instance.GetText(53640), TextResources.Instance.GetText(53658), TextResources.Instance.GetText(53678), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(0F, TextResources.Instance.GetText(53696), TextResources.Instance.GetText(53714), TextResources.Instance.GetText(53734), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(5F, TextResources.Instance.GetText(53752), TextResources.Instance.GetText(53768), TextResources.Instance.GetText(53786), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(10F, TextResources.Instance.GetText(53802), TextResources.Instance.GetText(53822), TextResources.Instance.GetText(53842), 0.5294118F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(15F, TextResources.Instance.GetText(53860), TextResources.Instance.GetText(53882), TextResources.Instance.GetText(53904), -1F, 0F, 0F, -1F, 0F, 0F)
            TourScript2.AddStep(17F, TextResources.Instance.GetText(53924), TextResources.Instance.GetText(53946), TextResources.Instance.GetText(53966), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(21F, TextResources.Instance.GetText(53986), TextResources.Instance.GetText(54008), TextResources.Instance.GetText(54028), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(28F, TextResources.Instance.GetText(54048), TextResources.Instance.GetText(54072), TextResources.Instance.GetText(54092), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(38F, TextResources.Instance.GetText(54114), TextResources.Instance.GetText(54138), TextResources.Instance.GetText(54160), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(44F, TextResources.Instance.GetText(54182), TextResources.Instance.GetText(54204), TextResources.Instance.GetText(54228), 0.7882353F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(46F, TextResources.Instance.GetText(54248), TextResources.Instance.GetText(54272), TextResources.Instance.GetText(54298), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(49F, TextResources.Instance.GetText(54320), TextResources.Instance.GetText(54346), TextResources.Instance.GetText(54374), 0.8823529F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(61F, TextResources.Instance.GetText(54398), TextResources.Instance.GetText(54426), TextResources.Instance.GetText(54456), 1F, 0F, 0F, 0F, 0F, 0F)
            ' From 61 to 66.4 the steps are 0.9 apart, for example 61.9 - 61 = 0.9. Changing one
            ' time here shifts its spacing against both neighbours.
            TourScript2.AddStep(61.9F, TextResources.Instance.GetText(54480), TextResources.Instance.GetText(54516), TextResources.Instance.GetText(54554), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(62.8F, TextResources.Instance.GetText(54592), TextResources.Instance.GetText(54622), TextResources.Instance.GetText(54660), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(63.7F, TextResources.Instance.GetText(54698), TextResources.Instance.GetText(54734), TextResources.Instance.GetText(54772), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(64.6F, TextResources.Instance.GetText(54810), TextResources.Instance.GetText(54846), TextResources.Instance.GetText(54884), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(65.5F, TextResources.Instance.GetText(54922), TextResources.Instance.GetText(54956), TextResources.Instance.GetText(54992), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(66.4F, TextResources.Instance.GetText(55028), TextResources.Instance.GetText(55062), TextResources.Instance.GetText(55098), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(80F, TextResources.Instance.GetText(55136), TextResources.Instance.GetText(55180), TextResources.Instance.GetText(55226), 1F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(100F, TextResources.Instance.GetText(55252), TextResources.Instance.GetText(55296), TextResources.Instance.GetText(55342), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(105F, TextResources.Instance.GetText(55370), TextResources.Instance.GetText(55414), TextResources.Instance.GetText(55460), 0F, 0F, 0F, 0F, 0F, 0F)
            TourScript2.AddStep(110F, TextResources.Instance.GetText(55490), TextResources.Instance.GetText(55534), TextResources.Instance.GetText(55580), 0F, 0F, 0F, 0F, 0F, 0F)
            ' These three settings change only after both tours have loaded, and only when the
            ' texts are available. In any other case the current view and display choices stay as
            ' they are.
            AppState.ViewControl.SetMode(1)
            AppState.OverlayOptions.Visible = False
            AppState.TrailOptions.Enabled = False
            ' The captions are cleared first so a repeated call does not stack a second set onto
            ' the list.
            CaptionScript.Clear()
            ' Three captions share time 0 and are added one after another, so this order is the
            ' only thing that separates them.
            CaptionScript.AddCaption(0F, TextResources.Instance.GetText(55610))
            CaptionScript.AddCaption(0F, TextResources.Instance.GetText(55634))
            CaptionScript.AddCaption(0F, TextResources.Instance.GetText(55668))
            CaptionScript.AddCaption(2F, TextResources.Instance.GetText(55694))
            CaptionScript.AddCaption(14F, TextResources.Instance.GetText(55720))
            CaptionScript.AddCaption(20F, TextResources.Instance.GetText(55750))
            CaptionScript.AddCaption(22F, TextResources.Instance.GetText(55784))
            CaptionScript.AddCaption(26F, TextResources.Instance.GetText(55814))
            CaptionScript.AddCaption(28F, TextResources.Instance.GetText(55846))
            CaptionScript.AddCaption(32F, TextResources.Instance.GetText(55886))
            CaptionScript.AddCaption(58F, TextResources.Instance.GetText(55918))
            CaptionScript.AddCaption(59F, TextResources.Instance.GetText(55946))
            CaptionScript.AddCaption(60F, TextResources.Instance.GetText(55980))
            CaptionScript.AddCaption(61F, TextResources.Instance.GetText(56012))
            CaptionScript.AddCaption(62F, TextResources.Instance.GetText(56048))
            CaptionScript.AddCaption(68F, TextResources.Instance.GetText(56090))
            ' The last caption starts at 73, earlier than the final steps of either tour.
            CaptionScript.AddCaption(73F, TextResources.Instance.GetText(56128))
        End If
    End Sub

#End Region

End Class
End Namespace
