Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports G = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' Session 5 audit, prefs: the start's settings joined to the program's own settings (G.IEOCIM…), through the
' interface as ViewJobs7Tests starts it.
<Collection("Program globals")>
Public Class AuditPrefsTests
    Implements IDisposable

    Public Sub New()
        ViewJobs7Tests.StartInterface()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Squid.GUI.Renderer = Nothing
    End Sub

    ' Job: the UI width the start sets as its default (Startup.Initialize: Settings.PanelWidth = 352) is the
    ' width the browser panel's layout gives its page view.
    <Fact> Public Sub StartUiWidthIsTheBrowserPageWidth()
        AppState.Settings.PanelWidth = 352
        Dim panel = G.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.UIClsInstance.NAIAEPKANFBGILDEPPEDLNDLGPAKKBFLJENL
        panel.KKAJNDDJJCJFBPBIFJGGJANCMBONNAILOGFA()
        Assert.Equal(352, panel.Browser.Size.x)
    End Sub
End Class
