Namespace Simulation
    Partial Public Class Scripts
        ''' <summary>
        ''' NoInlining stops the JIT from folding this method into its callers. It always runs as
        ''' its own frame and appears under its own name in stack traces and profiler output.
        ''' </summary>
        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Sub LoadIntroScript()
            ' Everything happens only when this setting is on, including the mode change and the
            ' hiding at the end. With it off, the tracks, captions, speed and both elements keep
            ' whatever state they already had.
            If StringTable.Store.IsEnabled(896) Then
                ' Each track is cleared just before it is refilled. A second call therefore
                ' replaces the script instead of appending another copy. Every track starts with
                ' an entry at -1.0, ahead of time 0.
                MainTrack.Clear()
                ' This opening main entry is the only one with -1.0 in the eighth position, and
                ' its fifth value is also -1.0.
                MainTrack.AddEntry(-1.0F, StringTable.Store.Fetch(74744), StringTable.Store.Fetch(74788), StringTable.Store.Fetch(74834), -1.0F, 0F, 0F, -1.0F, 0F, 0F)
                ' Every text argument uses a different store key. The keys rise steadily from the
                ' first track entry to the last caption.
                MainTrack.AddEntry(0F, StringTable.Store.Fetch(74880), StringTable.Store.Fetch(74924), StringTable.Store.Fetch(74968), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(3.0F, StringTable.Store.Fetch(75014), StringTable.Store.Fetch(75058), StringTable.Store.Fetch(75102), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(6.0F, StringTable.Store.Fetch(75148), StringTable.Store.Fetch(75182), StringTable.Store.Fetch(75226), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(9.0F, StringTable.Store.Fetch(75272), StringTable.Store.Fetch(75306), StringTable.Store.Fetch(75350), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(12.0F, StringTable.Store.Fetch(75394), StringTable.Store.Fetch(75430), StringTable.Store.Fetch(75474), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(15.0F, StringTable.Store.Fetch(75518), StringTable.Store.Fetch(75564), StringTable.Store.Fetch(75608), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(18.0F, StringTable.Store.Fetch(75650), StringTable.Store.Fetch(75696), StringTable.Store.Fetch(75732), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(21.0F, StringTable.Store.Fetch(75776), StringTable.Store.Fetch(75822), StringTable.Store.Fetch(75868), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(24.0F, StringTable.Store.Fetch(75902), StringTable.Store.Fetch(75948), StringTable.Store.Fetch(75994), 0F, 0F, 0F, 0F, 0F, 0F)
                ' Main entries are 3 seconds apart up to 24.0. After that they tighten to a
                ' 1-second step between 38.0 and 45.0, with a half step at 36.5. The eighth value
                ' is nonzero on most entries from 29.0 to 47.0 and once more at 62.0.
                MainTrack.AddEntry(29.0F, StringTable.Store.Fetch(76026), StringTable.Store.Fetch(76062), StringTable.Store.Fetch(76098), 0F, 0F, 0F, 0.7411765F, 0F, 0F)
                MainTrack.AddEntry(32.0F, StringTable.Store.Fetch(76136), StringTable.Store.Fetch(76172), StringTable.Store.Fetch(76206), 0F, 0F, 0F, 0F, 0F, 0F)
                ' The fifth value is -1.0 on every entry from 35.0 to 41.0. From 42.0 to 44.0 it
                ' steps back toward zero (-0.3882353, then -0.317647 twice), and from 45.0 it is 0
                ' again.
                MainTrack.AddEntry(35.0F, StringTable.Store.Fetch(76244), StringTable.Store.Fetch(76276), StringTable.Store.Fetch(76310), -1.0F, 0F, 0F, 0.6470588F, 0F, 0F)
                MainTrack.AddEntry(36.5F, StringTable.Store.Fetch(76346), StringTable.Store.Fetch(76382), StringTable.Store.Fetch(76418), -1.0F, 0F, 0F, 0.4352942F, 0F, 0F)
                MainTrack.AddEntry(38.0F, StringTable.Store.Fetch(76456), StringTable.Store.Fetch(76492), StringTable.Store.Fetch(76528), -1.0F, 0F, 0F, 0.5764706F, 0F, 0F)
                MainTrack.AddEntry(39.0F, StringTable.Store.Fetch(76566), StringTable.Store.Fetch(76602), StringTable.Store.Fetch(76640), -1.0F, 0F, 0F, 0.6941177F, 0F, 0F)
                MainTrack.AddEntry(40.0F, StringTable.Store.Fetch(76678), StringTable.Store.Fetch(76714), StringTable.Store.Fetch(76752), -1.0F, 0F, 0F, 0.4352942F, 0F, 0F)
                MainTrack.AddEntry(41.0F, StringTable.Store.Fetch(76790), StringTable.Store.Fetch(76826), StringTable.Store.Fetch(76864), -1.0F, 0F, 0F, 0.2941177F, 0F, 0F)
                MainTrack.AddEntry(42.0F, StringTable.Store.Fetch(76900), StringTable.Store.Fetch(76936), StringTable.Store.Fetch(76974), -0.3882353F, 0F, 0F, 0.5058824F, 0F, 0F)
                MainTrack.AddEntry(43.0F, StringTable.Store.Fetch(77010), StringTable.Store.Fetch(77046), StringTable.Store.Fetch(77084), -0.317647F, 0F, 0F, 0.6F, 0F, 0F)
                MainTrack.AddEntry(44.0F, StringTable.Store.Fetch(77120), StringTable.Store.Fetch(77156), StringTable.Store.Fetch(77194), -0.317647F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(45.0F, StringTable.Store.Fetch(77230), StringTable.Store.Fetch(77268), StringTable.Store.Fetch(77304), 0F, 0F, 0F, 0.5764706F, 0F, 0F)
                MainTrack.AddEntry(47.0F, StringTable.Store.Fetch(77340), StringTable.Store.Fetch(77378), StringTable.Store.Fetch(77416), 0F, 0F, 0F, 0.6235294F, 0F, 0F)
                MainTrack.AddEntry(52.0F, StringTable.Store.Fetch(77452), StringTable.Store.Fetch(77488), StringTable.Store.Fetch(77524), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(57.0F, StringTable.Store.Fetch(77560), StringTable.Store.Fetch(77596), StringTable.Store.Fetch(77632), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(59.0F, StringTable.Store.Fetch(77670), StringTable.Store.Fetch(77708), StringTable.Store.Fetch(77744), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(60.0F, StringTable.Store.Fetch(77780), StringTable.Store.Fetch(77818), StringTable.Store.Fetch(77854), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(61.0F, StringTable.Store.Fetch(77890), StringTable.Store.Fetch(77928), StringTable.Store.Fetch(77964), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(62.0F, StringTable.Store.Fetch(78000), StringTable.Store.Fetch(78038), StringTable.Store.Fetch(78076), 0F, 0F, 0F, 0.3647059F, 0F, 0F)
                MainTrack.AddEntry(64.0F, StringTable.Store.Fetch(78110), StringTable.Store.Fetch(78148), StringTable.Store.Fetch(78186), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(71.0F, StringTable.Store.Fetch(78220), StringTable.Store.Fetch(78256), StringTable.Store.Fetch(78294), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(83.0F, StringTable.Store.Fetch(78330), StringTable.Store.Fetch(78366), StringTable.Store.Fetch(78402), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(93.0F, StringTable.Store.Fetch(78438), StringTable.Store.Fetch(78472), StringTable.Store.Fetch(78510), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(98.0F, StringTable.Store.Fetch(78546), StringTable.Store.Fetch(78582), StringTable.Store.Fetch(78620), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(103.0F, StringTable.Store.Fetch(78656), StringTable.Store.Fetch(78692), StringTable.Store.Fetch(78730), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(108.0F, StringTable.Store.Fetch(78766), StringTable.Store.Fetch(78802), StringTable.Store.Fetch(78840), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.AddEntry(113.0F, StringTable.Store.Fetch(78876), StringTable.Store.Fetch(78912), StringTable.Store.Fetch(78948), 0F, 0F, 0F, 0F, 0F, 0F)
                ' The side track has its own time grid, which differs from the main track's. Apart
                ' from -1.0 and 0, it shares only 52.0 with the main track.
                SideTrack.Clear()
                SideTrack.AddEntry(-1.0F, StringTable.Store.Fetch(78984), StringTable.Store.Fetch(79022), StringTable.Store.Fetch(79058), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(0F, StringTable.Store.Fetch(79094), StringTable.Store.Fetch(79132), StringTable.Store.Fetch(79168), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(5.0F, StringTable.Store.Fetch(79204), StringTable.Store.Fetch(79242), StringTable.Store.Fetch(79278), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(25.0F, StringTable.Store.Fetch(79314), StringTable.Store.Fetch(79352), StringTable.Store.Fetch(79390), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(52.0F, StringTable.Store.Fetch(79426), StringTable.Store.Fetch(79462), StringTable.Store.Fetch(79498), 0F, 0F, 0F, 0F, 0F, 0F)
                ' On the side track the fifth value is nonzero only here at 58.0 (0.6941177) and
                ' at 61.0 (0.8588235). Every other effect value on SideTrack and SideTrack.Echo is
                ' 0.
                SideTrack.AddEntry(58.0F, StringTable.Store.Fetch(79534), StringTable.Store.Fetch(79568), StringTable.Store.Fetch(79606), 0.6941177F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(61.0F, StringTable.Store.Fetch(79644), StringTable.Store.Fetch(79680), StringTable.Store.Fetch(79716), 0.8588235F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(65.0F, StringTable.Store.Fetch(79754), StringTable.Store.Fetch(79790), StringTable.Store.Fetch(79826), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(69.0F, StringTable.Store.Fetch(79864), StringTable.Store.Fetch(79900), StringTable.Store.Fetch(79936), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(78.0F, StringTable.Store.Fetch(79972), StringTable.Store.Fetch(80008), StringTable.Store.Fetch(80044), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(95.0F, StringTable.Store.Fetch(80080), StringTable.Store.Fetch(80116), StringTable.Store.Fetch(80152), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(96.0F, StringTable.Store.Fetch(80188), StringTable.Store.Fetch(80224), StringTable.Store.Fetch(80260), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(101.0F, StringTable.Store.Fetch(80296), StringTable.Store.Fetch(80332), StringTable.Store.Fetch(80368), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(106.0F, StringTable.Store.Fetch(80404), StringTable.Store.Fetch(80440), StringTable.Store.Fetch(80476), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(111.0F, StringTable.Store.Fetch(80512), StringTable.Store.Fetch(80550), StringTable.Store.Fetch(80586), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(116.0F, StringTable.Store.Fetch(80622), StringTable.Store.Fetch(80658), StringTable.Store.Fetch(80694), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(121.0F, StringTable.Store.Fetch(80730), StringTable.Store.Fetch(80768), StringTable.Store.Fetch(80804), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.AddEntry(126.0F, StringTable.Store.Fetch(80840), StringTable.Store.Fetch(80878), StringTable.Store.Fetch(80914), 0F, 0F, 0F, 0F, 0F, 0F)
                ' The echo has its own Clear call because the MainTrack.Clear call above is not
                ' relied on to empty it. Without this line, old echo entries would sit alongside
                ' the new ones.
                MainTrack.Echo.Clear()
                ' Each MainTrack.Echo entry has the same timestamp as the MainTrack entry in the
                ' same position, 37 entries from -1.0 to 113.0. Adding, removing or moving a time
                ' on one list without the other breaks that one-to-one pairing.
                MainTrack.Echo.AddEntry(-1.0F, StringTable.Store.Fetch(80950), StringTable.Store.Fetch(80986), StringTable.Store.Fetch(81030), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(0F, StringTable.Store.Fetch(81036), StringTable.Store.Fetch(81042), StringTable.Store.Fetch(81086), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(3.0F, StringTable.Store.Fetch(81092), StringTable.Store.Fetch(81136), StringTable.Store.Fetch(81180), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(6.0F, StringTable.Store.Fetch(81186), StringTable.Store.Fetch(81230), StringTable.Store.Fetch(81274), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(9.0F, StringTable.Store.Fetch(81280), StringTable.Store.Fetch(81324), StringTable.Store.Fetch(81368), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(12.0F, StringTable.Store.Fetch(81374), StringTable.Store.Fetch(81418), StringTable.Store.Fetch(81462), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(15.0F, StringTable.Store.Fetch(81468), StringTable.Store.Fetch(81512), StringTable.Store.Fetch(81556), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(18.0F, StringTable.Store.Fetch(81562), StringTable.Store.Fetch(81606), StringTable.Store.Fetch(81650), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(21.0F, StringTable.Store.Fetch(81656), StringTable.Store.Fetch(81700), StringTable.Store.Fetch(81744), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(24.0F, StringTable.Store.Fetch(81750), StringTable.Store.Fetch(81792), StringTable.Store.Fetch(81836), 0F, 0F, 0F, 0F, 0F, 0F)
                ' The echo uses a flat 0.8 for the eighth value from 29.0 through 45.0, instead of
                ' the varying values on the main track. At 47.0 it drops to 0, while the main
                ' track still has 0.6235294 there.
                MainTrack.Echo.AddEntry(29.0F, StringTable.Store.Fetch(81842), StringTable.Store.Fetch(81886), StringTable.Store.Fetch(81930), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(32.0F, StringTable.Store.Fetch(81936), StringTable.Store.Fetch(81980), StringTable.Store.Fetch(82024), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(35.0F, StringTable.Store.Fetch(82030), StringTable.Store.Fetch(82074), StringTable.Store.Fetch(82116), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(36.5F, StringTable.Store.Fetch(82122), StringTable.Store.Fetch(82166), StringTable.Store.Fetch(82210), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(38.0F, StringTable.Store.Fetch(82216), StringTable.Store.Fetch(82260), StringTable.Store.Fetch(82304), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(39.0F, StringTable.Store.Fetch(82310), StringTable.Store.Fetch(82354), StringTable.Store.Fetch(82398), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(40.0F, StringTable.Store.Fetch(82404), StringTable.Store.Fetch(82448), StringTable.Store.Fetch(82492), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(41.0F, StringTable.Store.Fetch(82498), StringTable.Store.Fetch(82542), StringTable.Store.Fetch(82586), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(42.0F, StringTable.Store.Fetch(82592), StringTable.Store.Fetch(82636), StringTable.Store.Fetch(82680), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(43.0F, StringTable.Store.Fetch(82686), StringTable.Store.Fetch(82730), StringTable.Store.Fetch(82774), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(44.0F, StringTable.Store.Fetch(82780), StringTable.Store.Fetch(82824), StringTable.Store.Fetch(82868), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(45.0F, StringTable.Store.Fetch(82874), StringTable.Store.Fetch(82918), StringTable.Store.Fetch(82962), 0F, 0F, 0F, 0.8F, 0F, 0F)
                MainTrack.Echo.AddEntry(47.0F, StringTable.Store.Fetch(82968), StringTable.Store.Fetch(83010), StringTable.Store.Fetch(83054), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(52.0F, StringTable.Store.Fetch(83060), StringTable.Store.Fetch(83104), StringTable.Store.Fetch(83148), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(57.0F, StringTable.Store.Fetch(83154), StringTable.Store.Fetch(83198), StringTable.Store.Fetch(83242), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(59.0F, StringTable.Store.Fetch(83248), StringTable.Store.Fetch(83292), StringTable.Store.Fetch(83336), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(60.0F, StringTable.Store.Fetch(83342), StringTable.Store.Fetch(83386), StringTable.Store.Fetch(83430), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(61.0F, StringTable.Store.Fetch(83436), StringTable.Store.Fetch(83480), StringTable.Store.Fetch(83524), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(62.0F, StringTable.Store.Fetch(83530), StringTable.Store.Fetch(83574), StringTable.Store.Fetch(83618), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(64.0F, StringTable.Store.Fetch(83624), StringTable.Store.Fetch(83668), StringTable.Store.Fetch(83712), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(71.0F, StringTable.Store.Fetch(83718), StringTable.Store.Fetch(83756), StringTable.Store.Fetch(83798), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(83.0F, StringTable.Store.Fetch(83804), StringTable.Store.Fetch(83848), StringTable.Store.Fetch(83892), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(93.0F, StringTable.Store.Fetch(83898), StringTable.Store.Fetch(83942), StringTable.Store.Fetch(83986), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(98.0F, StringTable.Store.Fetch(83992), StringTable.Store.Fetch(84036), StringTable.Store.Fetch(84080), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(103.0F, StringTable.Store.Fetch(84086), StringTable.Store.Fetch(84128), StringTable.Store.Fetch(84172), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(108.0F, StringTable.Store.Fetch(84178), StringTable.Store.Fetch(84222), StringTable.Store.Fetch(84266), 0F, 0F, 0F, 0F, 0F, 0F)
                MainTrack.Echo.AddEntry(113.0F, StringTable.Store.Fetch(84272), StringTable.Store.Fetch(84316), StringTable.Store.Fetch(84360), 0F, 0F, 0F, 0F, 0F, 0F)
                ' Clearing SideTrack above is not relied on to empty its echo, so it is cleared
                ' separately before refilling.
                SideTrack.Echo.Clear()
                ' SideTrack and its Echo are paired the same way: 18 entries each, from -1.0 to
                ' 126.0, with timestamps matching position by position.
                SideTrack.Echo.AddEntry(-1.0F, StringTable.Store.Fetch(84366), StringTable.Store.Fetch(84402), StringTable.Store.Fetch(84438), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(0F, StringTable.Store.Fetch(84444), StringTable.Store.Fetch(84450), StringTable.Store.Fetch(84486), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(5.0F, StringTable.Store.Fetch(84492), StringTable.Store.Fetch(84526), StringTable.Store.Fetch(84562), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(25.0F, StringTable.Store.Fetch(84568), StringTable.Store.Fetch(84600), StringTable.Store.Fetch(84636), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(52.0F, StringTable.Store.Fetch(84642), StringTable.Store.Fetch(84678), StringTable.Store.Fetch(84714), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(58.0F, StringTable.Store.Fetch(84720), StringTable.Store.Fetch(84756), StringTable.Store.Fetch(84792), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(61.0F, StringTable.Store.Fetch(84798), StringTable.Store.Fetch(84832), StringTable.Store.Fetch(84866), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(65.0F, StringTable.Store.Fetch(84872), StringTable.Store.Fetch(84908), StringTable.Store.Fetch(84942), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(69.0F, StringTable.Store.Fetch(84948), StringTable.Store.Fetch(84984), StringTable.Store.Fetch(85020), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(78.0F, StringTable.Store.Fetch(85026), StringTable.Store.Fetch(85062), StringTable.Store.Fetch(85094), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(95.0F, StringTable.Store.Fetch(85100), StringTable.Store.Fetch(85136), StringTable.Store.Fetch(85168), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(96.0F, StringTable.Store.Fetch(85174), StringTable.Store.Fetch(85210), StringTable.Store.Fetch(85246), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(101.0F, StringTable.Store.Fetch(85252), StringTable.Store.Fetch(85288), StringTable.Store.Fetch(85324), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(106.0F, StringTable.Store.Fetch(85330), StringTable.Store.Fetch(85366), StringTable.Store.Fetch(85402), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(111.0F, StringTable.Store.Fetch(85408), StringTable.Store.Fetch(85442), StringTable.Store.Fetch(85478), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(116.0F, StringTable.Store.Fetch(85484), StringTable.Store.Fetch(85520), StringTable.Store.Fetch(85556), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(121.0F, StringTable.Store.Fetch(85562), StringTable.Store.Fetch(85598), StringTable.Store.Fetch(85634), 0F, 0F, 0F, 0F, 0F, 0F)
                SideTrack.Echo.AddEntry(126.0F, StringTable.Store.Fetch(85640), StringTable.Store.Fetch(85676), StringTable.Store.Fetch(85712), 0F, 0F, 0F, 0F, 0F, 0F)
                ' Captions carry only a time and a text, with no effect values. The last caption
                ' is at 70.0, well before the tracks end at 113.0 and 126.0.
                Captions.Clear()
                ' Four captions share time 0.0, and two later ones share 59.0. Only the order of
                ' these calls sets the relative order of captions with the same time.
                Captions.AddCaption(0F, StringTable.Store.Fetch(85718))
                Captions.AddCaption(0F, StringTable.Store.Fetch(85742))
                Captions.AddCaption(0F, StringTable.Store.Fetch(85776))
                Captions.AddCaption(0F, StringTable.Store.Fetch(85806))
                Captions.AddCaption(2.0F, StringTable.Store.Fetch(85832))
                Captions.AddCaption(9.0F, StringTable.Store.Fetch(85858))
                Captions.AddCaption(20.0F, StringTable.Store.Fetch(85892))
                Captions.AddCaption(21.0F, StringTable.Store.Fetch(85928))
                Captions.AddCaption(26.0F, StringTable.Store.Fetch(85958))
                ' Caption times are not ascending here: 26.0 on the line above is followed by 4.0
                ' and 8.0, and 26.0 then appears again. Nothing in this method sorts them, so the
                ' list is built in call order rather than time order. Keep the sequence as written
                ' when editing.
                Captions.AddCaption(4.0F, StringTable.Store.Fetch(85990))
                Captions.AddCaption(8.0F, StringTable.Store.Fetch(86030))
                Captions.AddCaption(26.0F, StringTable.Store.Fetch(86072))
                Captions.AddCaption(37.0F, StringTable.Store.Fetch(86104))
                Captions.AddCaption(40.0F, StringTable.Store.Fetch(86138))
                Captions.AddCaption(50.0F, StringTable.Store.Fetch(86166))
                Captions.AddCaption(59.0F, StringTable.Store.Fetch(86206))
                Captions.AddCaption(59.0F, StringTable.Store.Fetch(86240))
                Captions.AddCaption(70.0F, StringTable.Store.Fetch(86260))
                ' This runs only after all four tracks and the captions are filled, so the speed
                ' change never meets a partly loaded script.
                AppState.Timeline.SetSpeed(1)
                ' Both elements are hidden only on this path, and nothing in this method shows
                ' them again.
                AppState.Overlay.Visible = False
                AppState.Menu.Visible = False
            End If
        End Sub
    End Class
End Namespace
