' Fills four keyed scales and one label list from text-store entries, then switches the display
' mode and raises a loaded flag, all inside a single availability check. Each scale is cleared and
' then refilled with keys in ascending order. Every key gets three text entries and six numeric
' values. The alternate scales repeat the key lists of the scales they hang off, with their own
' text ids and all-zero numbers. The mode change and the flag come only after every collection is
' filled, and nothing at all runs when the check fails.
Namespace Simulation
Partial Public Class SceneSetup
#Region "Methods - Public"
    ''' <summary>
    ''' NoInlining makes the JIT keep this method as its own call frame instead of merging its body
    ''' into callers.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)> _
    Public Sub SetupScales()
        ' The whole setup depends on this single IsAvailable check on entry 888. When it returns
        ' False, the method returns with no scale, label, display mode or flag touched, so any
        ' earlier contents stay as they were.
        If TextStore.Lookup.IsAvailable(888) Then
            ' The primary scale gets twenty keys: -1, 0, then steps of 5 up to 35, then 41, 47,
            ' 54, 60, 67, 72, 77, 82, 89, 95 and 105. Each AddKey call reads its three texts
            ' through separate GetText calls, in the order the arguments are written.
            PrimaryScale.Clear()
            PrimaryScale.AddKey(-1, TextStore.Lookup.GetText(56166), TextStore.Lookup.GetText(56210), TextStore.Lookup.GetText(56254), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(0, TextStore.Lookup.GetText(56298), TextStore.Lookup.GetText(56342), TextStore.Lookup.GetText(56386), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(5, TextStore.Lookup.GetText(56430), TextStore.Lookup.GetText(56474), TextStore.Lookup.GetText(56518), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(10, TextStore.Lookup.GetText(56562), TextStore.Lookup.GetText(56606), TextStore.Lookup.GetText(56650), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(15, TextStore.Lookup.GetText(56694), TextStore.Lookup.GetText(56738), TextStore.Lookup.GetText(56784), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(20, TextStore.Lookup.GetText(56830), TextStore.Lookup.GetText(56874), TextStore.Lookup.GetText(56920), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(25, TextStore.Lookup.GetText(56966), TextStore.Lookup.GetText(57012), TextStore.Lookup.GetText(57056), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(30, TextStore.Lookup.GetText(57102), TextStore.Lookup.GetText(57148), TextStore.Lookup.GetText(57192), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(35, TextStore.Lookup.GetText(57238), TextStore.Lookup.GetText(57282), TextStore.Lookup.GetText(57324), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(41, TextStore.Lookup.GetText(57370), TextStore.Lookup.GetText(57414), TextStore.Lookup.GetText(57458), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(47, TextStore.Lookup.GetText(57504), TextStore.Lookup.GetText(57548), TextStore.Lookup.GetText(57590), 0, 0, 0, 0, 0, 0)
            ' Only keys 54, 60, 67 and 89 pass nonzero numbers, and only in the fourth and seventh
            ' numeric positions. Keys 54 and 60 pass -1 in both positions. Key 67 passes
            ' -0.5294118 in the seventh, and key 89 passes 0.482353 in the fourth. Every other
            ' primary key passes six zeros.
            PrimaryScale.AddKey(54, TextStore.Lookup.GetText(57636), TextStore.Lookup.GetText(57680), TextStore.Lookup.GetText(57724), -1, 0, 0, -1, 0, 0)
            PrimaryScale.AddKey(60, TextStore.Lookup.GetText(57770), TextStore.Lookup.GetText(57816), TextStore.Lookup.GetText(57860), -1, 0, 0, -1, 0, 0)
            ' This key differs from its neighbours 60 and 72 only in the seventh numeric argument,
            ' which is the single float value here.
            PrimaryScale.AddKey(67, TextStore.Lookup.GetText(57906), TextStore.Lookup.GetText(57950), TextStore.Lookup.GetText(57992), 0, 0, 0, -0.5294118F, 0, 0)
            PrimaryScale.AddKey(72, TextStore.Lookup.GetText(58038), TextStore.Lookup.GetText(58082), TextStore.Lookup.GetText(58124), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(77, TextStore.Lookup.GetText(58170), TextStore.Lookup.GetText(58216), TextStore.Lookup.GetText(58262), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(82, TextStore.Lookup.GetText(58308), TextStore.Lookup.GetText(58354), TextStore.Lookup.GetText(58400), 0, 0, 0, 0, 0, 0)
            ' The positive value sits in the fourth position. That is the same slot where keys 54
            ' and 60 pass -1.
            PrimaryScale.AddKey(89, TextStore.Lookup.GetText(58446), TextStore.Lookup.GetText(58492), TextStore.Lookup.GetText(58536), 0.482353F, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(95, TextStore.Lookup.GetText(58582), TextStore.Lookup.GetText(58628), TextStore.Lookup.GetText(58672), 0, 0, 0, 0, 0, 0)
            PrimaryScale.AddKey(105, TextStore.Lookup.GetText(58718), TextStore.Lookup.GetText(58764), TextStore.Lookup.GetText(58808), 0, 0, 0, 0, 0, 0)
            ' The secondary scale is coarser, with ten keys: -1, 0, 10, 50, 60, 67, 100, 105, 110
            ' and 115. It shares -1, 0, 60, 67 and 105 with the primary scale and reaches past its
            ' last key up to 115. All of its numeric arguments are zero.
            SecondaryScale.Clear()
            SecondaryScale.AddKey(-1, TextStore.Lookup.GetText(58854), TextStore.Lookup.GetText(58900), TextStore.Lookup.GetText(58944), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(0, TextStore.Lookup.GetText(58990), TextStore.Lookup.GetText(59036), TextStore.Lookup.GetText(59078), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(10, TextStore.Lookup.GetText(59124), TextStore.Lookup.GetText(59168), TextStore.Lookup.GetText(59212), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(50, TextStore.Lookup.GetText(59258), TextStore.Lookup.GetText(59302), TextStore.Lookup.GetText(59346), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(60, TextStore.Lookup.GetText(59392), TextStore.Lookup.GetText(59436), TextStore.Lookup.GetText(59476), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(67, TextStore.Lookup.GetText(59522), TextStore.Lookup.GetText(59566), TextStore.Lookup.GetText(59610), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(100, TextStore.Lookup.GetText(59656), TextStore.Lookup.GetText(59702), TextStore.Lookup.GetText(59748), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(105, TextStore.Lookup.GetText(59794), TextStore.Lookup.GetText(59838), TextStore.Lookup.GetText(59882), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(110, TextStore.Lookup.GetText(59926), TextStore.Lookup.GetText(59968), TextStore.Lookup.GetText(60012), 0, 0, 0, 0, 0, 0)
            SecondaryScale.AddKey(115, TextStore.Lookup.GetText(60056), TextStore.Lookup.GetText(60100), TextStore.Lookup.GetText(60142), 0, 0, 0, 0, 0, 0)
            ' This alternate list repeats the primary key sequence exactly, from -1 through 105,
            ' in the same order but with different text ids and zeros throughout. When adding,
            ' removing or moving a primary key, change the matching alternate line as well, or the
            ' two lists stop lining up key for key.
            PrimaryScale.Alternate.Clear()
            PrimaryScale.Alternate.AddKey(-1, TextStore.Lookup.GetText(60186), TextStore.Lookup.GetText(60232), TextStore.Lookup.GetText(60274), 0, 0, 0, 0, 0, 0)
            ' Key 0 here uses text ids 60280 and 60286 for its first two texts. The same pattern
            ' appears at key 0 of the secondary alternate, with 62110 and 62116.
            PrimaryScale.Alternate.AddKey(0, TextStore.Lookup.GetText(60280), TextStore.Lookup.GetText(60286), TextStore.Lookup.GetText(60330), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(5, TextStore.Lookup.GetText(60336), TextStore.Lookup.GetText(60380), TextStore.Lookup.GetText(60422), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(10, TextStore.Lookup.GetText(60428), TextStore.Lookup.GetText(60472), TextStore.Lookup.GetText(60514), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(15, TextStore.Lookup.GetText(60520), TextStore.Lookup.GetText(60564), TextStore.Lookup.GetText(60608), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(20, TextStore.Lookup.GetText(60614), TextStore.Lookup.GetText(60658), TextStore.Lookup.GetText(60702), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(25, TextStore.Lookup.GetText(60708), TextStore.Lookup.GetText(60752), TextStore.Lookup.GetText(60796), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(30, TextStore.Lookup.GetText(60802), TextStore.Lookup.GetText(60842), TextStore.Lookup.GetText(60886), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(35, TextStore.Lookup.GetText(60892), TextStore.Lookup.GetText(60936), TextStore.Lookup.GetText(60980), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(41, TextStore.Lookup.GetText(60986), TextStore.Lookup.GetText(61030), TextStore.Lookup.GetText(61074), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(47, TextStore.Lookup.GetText(61080), TextStore.Lookup.GetText(61124), TextStore.Lookup.GetText(61168), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(54, TextStore.Lookup.GetText(61174), TextStore.Lookup.GetText(61216), TextStore.Lookup.GetText(61260), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(60, TextStore.Lookup.GetText(61266), TextStore.Lookup.GetText(61306), TextStore.Lookup.GetText(61350), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(67, TextStore.Lookup.GetText(61356), TextStore.Lookup.GetText(61400), TextStore.Lookup.GetText(61444), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(72, TextStore.Lookup.GetText(61450), TextStore.Lookup.GetText(61494), TextStore.Lookup.GetText(61538), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(77, TextStore.Lookup.GetText(61544), TextStore.Lookup.GetText(61588), TextStore.Lookup.GetText(61632), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(82, TextStore.Lookup.GetText(61638), TextStore.Lookup.GetText(61682), TextStore.Lookup.GetText(61726), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(89, TextStore.Lookup.GetText(61732), TextStore.Lookup.GetText(61776), TextStore.Lookup.GetText(61820), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(95, TextStore.Lookup.GetText(61826), TextStore.Lookup.GetText(61870), TextStore.Lookup.GetText(61914), 0, 0, 0, 0, 0, 0)
            PrimaryScale.Alternate.AddKey(105, TextStore.Lookup.GetText(61920), TextStore.Lookup.GetText(61964), TextStore.Lookup.GetText(62008), 0, 0, 0, 0, 0, 0)
            ' This list mirrors the ten secondary keys, -1 through 115, in the same order. Any
            ' edit to the secondary key list needs the same change here.
            SecondaryScale.Alternate.Clear()
            SecondaryScale.Alternate.AddKey(-1, TextStore.Lookup.GetText(62014), TextStore.Lookup.GetText(62060), TextStore.Lookup.GetText(62104), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(0, TextStore.Lookup.GetText(62110), TextStore.Lookup.GetText(62116), TextStore.Lookup.GetText(62158), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(10, TextStore.Lookup.GetText(62164), TextStore.Lookup.GetText(62208), TextStore.Lookup.GetText(62252), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(50, TextStore.Lookup.GetText(62258), TextStore.Lookup.GetText(62302), TextStore.Lookup.GetText(62346), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(60, TextStore.Lookup.GetText(62352), TextStore.Lookup.GetText(62396), TextStore.Lookup.GetText(62440), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(67, TextStore.Lookup.GetText(62446), TextStore.Lookup.GetText(62490), TextStore.Lookup.GetText(62532), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(100, TextStore.Lookup.GetText(62538), TextStore.Lookup.GetText(62582), TextStore.Lookup.GetText(62626), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(105, TextStore.Lookup.GetText(62632), TextStore.Lookup.GetText(62676), TextStore.Lookup.GetText(62720), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(110, TextStore.Lookup.GetText(62726), TextStore.Lookup.GetText(62770), TextStore.Lookup.GetText(62814), 0, 0, 0, 0, 0, 0)
            SecondaryScale.Alternate.AddKey(115, TextStore.Lookup.GetText(62820), TextStore.Lookup.GetText(62862), TextStore.Lookup.GetText(62906), 0, 0, 0, 0, 0, 0)
            ' The six labels take first arguments 0, 0, 1, 4, 1, 4. These values repeat and do not
            ' ascend, unlike the scale keys, so the call order as written is the only ordering
            ' given here.
            LabelScale.Clear()
            LabelScale.AddLabel(0, TextStore.Lookup.GetText(62912))
            LabelScale.AddLabel(0, TextStore.Lookup.GetText(62936))
            LabelScale.AddLabel(1, TextStore.Lookup.GetText(62960))
            LabelScale.AddLabel(4, TextStore.Lookup.GetText(62998))
            LabelScale.AddLabel(1, TextStore.Lookup.GetText(63038))
            LabelScale.AddLabel(4, TextStore.Lookup.GetText(63076))
            ' The display mode is set only after all four scales and the labels are filled, so the
            ' new mode never takes effect while the collections are still empty or half built.
            ViewSettings.Display.SetMode(4)
            ' The flag is raised as the very last step and only inside the guard. This method
            ' never sets it to False, so a failed check leaves whatever value it had before.
            ViewSettings.State.ScalesLoaded = True
        End If
    End Sub
#End Region

End Class
End Namespace
