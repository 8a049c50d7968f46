Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' Handlers whose hooks decompiling dropped, driven as the user reaches them on the interface the start shows.
<Collection("Program globals")>
Public Class AuditHandlersTests
    Implements IDisposable
    ' The program's flags as they were: a shown interface's first frame marks the start ready on them, once per
    ' instance of the part that marks it, which a fresh start makes new.
    Private ReadOnly Flags As EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH = G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
        G.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = Flags
        G.JNOOBGMEOPJDFFMMJAKMOCPEMCKEGBNBAIPC = New IHJDHMFPJEEGADNNMJEKCIJLJDHOEJGAEAFB
    End Sub

    ' The placement panel's velocity box in the add-body window, once the panel's setup has filled it (the window's
    ' text step runs that; nothing in the program runs the interface's text step yet): a click in the box opens its
    ' pop-up list of speeds, and a click on an entry puts that entry's value in the box (read and shown in the box's
    ' number format, as a box whose events are on does).
    <Fact> Public Sub PopupChoicePutsTheSpeedInTheVelocityBox()
        ToolBarAndHintsTests.StartInterface()
        Dim root = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance
        Dim panel = root.GNIHCJNGHLDKCKKOAFIOKKDMIPAKFNGFFIPB.FCIPPKHMMMEJMEJOLEACEEGBPNDAAEGNHDEI()
        panel.FCCCOKJJPAIPAPAGNGNBMOKPADCGKHNIGMME()
        ToolBarAndHintsTests.Click(root.KPGFKPFHJEMJIAAHDIABGJFFGFDDPKOLFHKM.cmdNew)
        ToolBarAndHintsTests.Frame(900, 900)
        Dim number = panel.Velocity
        Dim box = CType(number.GFNLEAANIOAKLFEEKBNHNIBHDCEDEELKNDHM, Squid.TextBox)
        ToolBarAndHintsTests.Click(box)
        Assert.True(box.IsFocused)
        Dim entry = number.AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF().Controls(1)
        Assert.NotEqual(CStr(entry.Tag), box.Text)
        ToolBarAndHintsTests.Click(entry)
        Assert.Equal(number.MCIPDKHMNJFOPDJMKACCJFNJFLHGGFDDMCDC(G.PLOOPLJPAILOLCHGCCBIKACFKFFCJFKKKAKI(CStr(entry.Tag))), box.Text)
    End Sub
End Class
