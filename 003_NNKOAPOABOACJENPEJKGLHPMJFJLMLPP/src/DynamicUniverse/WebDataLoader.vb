Imports system.ComponentModel

Namespace DynamicUniverse
Public Class WebDataLoader
    Private initialized As Boolean
    Private worker As BackgroundWorker
    Private cancelRequested As Boolean
    Private busy As Boolean
    Private textureId As Integer
    Private m_word As String

    Sub New()
    End Sub

    Sub Initialize()
        initialized = True

        worker = New BackgroundWorker
        worker.WorkerSupportsCancellation = True
        AddHandler worker.DoWork, AddressOf Worker_DoWork

    End Sub

    Public Sub Start()
        If initialized = False Then Initialize()

        ' busy is cleared when the worker finishes, so Start launches no second run while one is active.
        If busy Then Exit Sub


        If worker.IsBusy = False Then
            busy = True
            worker.RunWorkerAsync()
        Else
            AppState.Log.AddMessage("There is a error within the content loader. Report this with the last thing you did.", False)
        End If
    End Sub
    Public Sub Cancel()
        cancelRequested = True
        If worker IsNot Nothing Then worker.CancelAsync()
    End Sub
    ''' <summary>
    ''' Unlike IsBusy, this reads the worker itself and stays True while a cancel is pending.
    ''' </summary>
    Public ReadOnly Property IsWorking As Boolean
        Get
            If worker IsNot Nothing Then
                If worker.IsBusy Then Return True
                If worker.CancellationPending Then Return True
            End If

            Return False
        End Get
    End Property
    Public ReadOnly Property IsBusy As Boolean
        Get
            Return busy
        End Get
    End Property
    Public Property word As String
        Get
            Return m_word
        End Get
        Set(ByVal value As String)
            m_word = value
        End Set
    End Property
    ''' <summary>
    ''' Runs on the worker thread. Both the normal path and any exception clear busy
    ''' when the work ends, so the loader can be started again.
    ''' </summary>
    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            AppState.Log.AddMessage("Downloading data from the web...", False)

            AppState.WaitSeconds(15.0F)

            AppState.Log.AddMessage("Inserting data...", False)

            AppState.Log.ProcessPending()

            AppState.WaitSeconds(1.0F)

            busy = False

        Catch ex As Exception
            busy = False
        End Try

    End Sub
End Class
End Namespace
