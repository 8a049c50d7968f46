' Stand-in for the wyDay AutomaticUpdater control, written from the program's calls. It keeps the
' settings the program sets and never finds an update: a check that is not cancelled ends at once
' with UpToDate, the step stays Nothing, and InstallNow has nothing to install.
Namespace wyDay.Controls
    Public Enum UpdateType
        DoNothing
    End Enum

    Public Enum UpdateStepOn
        [Nothing]
        Checking
        DownloadingUpdate
        ExtractingUpdate
        UpdateAvailable
        UpdateDownloaded
        UpdateReadyToInstall
    End Enum

    Public Class BeforeArgs : Inherits EventArgs
        Public Cancel As Boolean
    End Class

    Public Class FailArgs : Inherits EventArgs
        Public ErrorTitle As String
        Public ErrorMessage As String
    End Class

    Public Class SuccessArgs : Inherits EventArgs
    End Class

    Public Delegate Sub BeforeHandler(sender As Object, e As BeforeArgs)
    Public Delegate Sub FailHandler(sender As Object, e As FailArgs)
    Public Delegate Sub SuccessHandler(sender As Object, e As SuccessArgs)
    Public Delegate Sub UpdateProgressChanged(sender As Object, progress As Integer)

    Public Class AutomaticUpdater
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event BeforeChecking As BeforeHandler
        Public Event BeforeDownloading As BeforeHandler
        Public Event CheckingFailed As FailHandler
        Public Event DownloadingOrExtractingFailed As FailHandler
        Public Event UpdateFailed As FailHandler
        Public Event UpdateSuccessful As SuccessHandler
        Public Event UpToDate As SuccessHandler
        Public Event ClosingAborted As EventHandler
        Public Event ReadyToBeInstalled As EventHandler
        Public Event UpdateAvailable As EventHandler
        Public Event ProgressChanged As UpdateProgressChanged

        Public Property ContainerForm As Form
        Public Property GUID As String
        Public Property UpdateType As UpdateType
        Public Property wyUpdateCommandline As String
        Public Property wyUpdateLocation As String
        Public ReadOnly Property UpdateStepOn As UpdateStepOn
        Public ReadOnly Property Version As String
        Public ReadOnly Property ClosingForInstall As Boolean

        Public Function ForceCheckForUpdate() As Boolean
            Dim e As New BeforeArgs
            RaiseEvent BeforeChecking(Me, e)
            If e.Cancel Then Return False
            RaiseEvent UpToDate(Me, New SuccessArgs)
            Return True
        End Function

        Public Function InstallNow() As Boolean
            Return False
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
