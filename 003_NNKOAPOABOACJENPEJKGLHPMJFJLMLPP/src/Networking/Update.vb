Namespace Networking
Public Class Update

    ''' <summary>
    ''' Only creating an instance runs the initializer; the shared update methods never call it.
    ''' </summary>
    Public Sub New()
        Startup.Initializer.Run()
    End Sub

    ''' <summary>
    ''' The address is stored exactly as given, with nothing checked or added, before StartUpdate
    ''' runs.
    ''' </summary>
    Public Shared Sub UpdateFromAddress(ByVal address As String)
        '-- Define Is Update Is Called, And Update Is Not Called From The Updater
        Updater.UpdaterVariables.UpdateCalled = True
        Updater.UpdaterVariables.NotCalledFromUpdater = True

        '-- Define Update Download URL
        Updater.UpdaterVariables.DownloadAddress = address

        '-- Do Not Show Updater Progress Bar
        Updater.UpdaterVariables.ShowProgressBar = False

        '-- Call Updater Start Update Function
        Updater.UpdaterProcess.StartUpdate(True)

        '-- Bool True If Updater Child Window Is Called
        Updater.UpdaterVariables.ChildWindowCalled = True
    End Sub

    Public Shared Sub UpdateFromServer(ByVal packageName As String)

        '-- Define Is Update Is Called, And Update Is Not Called From The Updater
        Updater.UpdaterVariables.UpdateCalled = True
        Updater.UpdaterVariables.NotCalledFromUpdater = True

        '-- If We Don't Set Update URLs, Download The Set Update Address
        If packageName Is Nothing Or packageName = "" Then
            ' Both Nothing and "" reach this branch, since Visual Basic treats Nothing as equal to
            ' "".
            Updater.UpdaterVariables.DownloadAddress = Nothing
        Else
            ' No separator is added: an address "host/updates/" with package "app.zip" gives
            ' "host/updates/app.zip".
            Updater.UpdaterVariables.DownloadAddress = HttpChecking.GetUpdateAddress() + packageName
        End If

        '-- Do Not Show Updater Progress Bar
        Updater.UpdaterVariables.ShowProgressBar = False

        '-- Call Updater Start Update Function
        Updater.UpdaterProcess.StartUpdate(True)

        '-- Show Updater Child Window
        Updater.UpdaterProcess.UpdaterWindow.ChildWindow.SetShown(True)
    End Sub

End Class
End Namespace
