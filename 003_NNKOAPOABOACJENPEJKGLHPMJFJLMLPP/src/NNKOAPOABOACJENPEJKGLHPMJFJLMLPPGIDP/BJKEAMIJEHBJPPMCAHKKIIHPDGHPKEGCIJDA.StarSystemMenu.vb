' Shows the star system menu form, brings its window to the front only when its engine options are
' enabled, then runs the engine.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Module BJKEAMIJEHBJPPMCAHKKIIHPDGHPKEGCIJDA

    Public Sub LoadStarSystemMenu()

        STAR_SYSTEM_MENU.STAR_SYSTEM_MENU_FORM.Show()
        If STAR_SYSTEM_MENU.STAR_SYSTEM_MENU_FORM.Engine.Options.IsEnabled() Then
            WindowHelper.BringToFront(STAR_SYSTEM_MENU.STAR_SYSTEM_MENU_FORM.Handle)
        End If
        ' The engine runs last, so it starts with the form already shown.
        STAR_SYSTEM_MENU.STAR_SYSTEM_MENU_FORM.Engine.Run()
    End Sub

End Module
End Namespace
