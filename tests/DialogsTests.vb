Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC
Imports T = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN

' The object browser, the licence form, the theme and the busy pop-up, as the interface the start
' builds and shows them (over the main window the start makes).
<Collection("Program globals")>
Public Class DialogsTests
    Implements IDisposable
    Private ReadOnly Ui As HELHDBCIAAHBOEBDCELHCGCEADGAMKLHEILD

    Public Sub New()
        ToolBarAndHintsTests.StartInterface()
        Ui = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK
        If G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF Is Nothing Then G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' Runs the given check on a timer while the given work waits (a dialog or the save), and says whether it ever held.
    Private Shared Function SeenDuring(ByVal check As Func(Of Boolean), ByVal work As Action) As Boolean
        Dim seen = False
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub() seen = seen OrElse check()
        t.Start()
        work()
        t.Dispose()
        Return seen
    End Function

    ' The browser panel's object browser has its four folders in the user's folder from its creation, and its
    ' rebuild (the page's language setup sets the default filter) reads them; it stops only at the list's sort, whose
    ' culture name is a hidden text the stand-in lookup gives as no culture.
    <Fact> Public Sub ObjectBrowserReadsItsFolders()
        Dim browser = Ui.UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.CBFFMEDNAAFBKNPMMNLFDOINNHKOBJJJGICB
        For Each name In {"Models", "Parts", "Planets", "Constructions"}
            Assert.True(IO.Directory.Exists(IO.Path.Combine(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI(""), name)))
        Next
        Assert.Throws(Of Globalization.CultureNotFoundException)(Sub() browser.SetupLanguage())
    End Sub

    ' The theme is set up when the interface starts: its style names are set and registered with the theme's
    ' look, and the controls the interface makes take them (the frames the theme's frame style).
    <Fact> Public Sub ThemeStylesAreSet()
        Dim theme = Ui.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM
        Assert.NotNull(theme.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG)
        Assert.NotNull(theme.DKHNOFNKFIIPDMFHEEIKKAHKEFAFMHJJBIGE)
        Assert.Equal(DJKPBJCLLMFBAIGLAOPGFKKHDKMCNIILKOBG.HIPEHHLBJCPKKLKCBMDCEPGECMBOMFBJECHC, Squid.GUI.GetStyle(theme.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG).Default.Tint)
        Dim all As New List(Of Squid.Control)
        Dim walk As Action(Of Squid.Control) = Sub(c)
                                                  all.Add(c)
                                                  For Each child In c.Controls : walk(child) : Next
                                              End Sub
        walk(Ui.UIClsInstance)
        Assert.Contains(all, Function(c) c.Style = theme.PNEHJLFLOLEAIGKBODDIPJKFPCPAFLKDEBFG)
    End Sub

    ' The options' licence button asks for the licence action, which the interface's frame step carries out on
    ' its next frames: the activation form opens, takes a made-up code and refuses it (no licence is owned).
    <Fact> Public Sub LicenceButtonOpensActivationThatRefusesCode()
        Dim options = Ui.UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL.ECCEODIFEBAMDBDFDAFGFJFAHPBICFJDALGL
        options.GetType().GetMethod("cmdLicense_MouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(options, {Nothing})
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(m) m.Modal AndAlso Not TypeOf m Is UI.ActivationForm).ToArray() : f.Close() : Next
                                End Sub
        answer.Start()
        Dim refused = False, typed = False
        Dim opened = SeenDuring(Function()
                                    Dim form = Application.OpenForms.OfType(Of UI.ActivationForm)().FirstOrDefault()
                                    If typed OrElse form Is Nothing OrElse Not form.Visible Then Return typed
                                    typed = True
                                    form.Controls.Find("txtName", True)(0).Text = "Some User"
                                    form.Controls.Find("txtEmail", True)(0).Text = "user@mail.localhost"
                                    form.Controls.Find("txtCode", True)(0).Text = "ABCD-EFGH-IJKL-MNOP"
                                    CType(form.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                    refused = form.DialogResult <> DialogResult.OK AndAlso Not G.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC.OwnLicense
                                    form.Close()
                                    Return True
                                End Function, Sub()
                                                  ToolBarAndHintsTests.Frame(0, 0)
                                                  ToolBarAndHintsTests.Frame(0, 0)
                                              End Sub)
        answer.Dispose()
        Assert.True(opened)
        Assert.True(refused)
    End Sub

    ' The program's save shows the busy pop-up over the main window while it runs; the window is not left dimmed.
    <Fact> Public Sub BusyPopUpShowsDuringSave()
        Dim name = Guid.NewGuid().ToString()
        Dim shown = SeenDuring(Function() Application.OpenForms.OfType(Of NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH)().Any(Function(f) f.Visible),
                               Sub() SimulationFile.FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ(name))
        IO.File.Delete(IO.Path.Combine(JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI(""), name & G.FILE_EXTENSION))
        Assert.True(shown)
        Assert.Equal(1.0, G.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF.Opacity)
    End Sub
End Class
