' Queues texture file paths and loads them in the background with a BackgroundWorker. AddTexture
' sets up the worker on first use, appends each new path once, and calls Start. Start launches the
' worker unless a run is already marked busy. The worker waits for the engine, then makes repeated
' passes over the list, loading every entry not yet attempted, until a pass loads nothing. The
' completion handler starts another run if entries are still unloaded, and the entry array and the
' busy and cancel flags are shared between the caller's thread and the worker thread.
Imports system.ComponentModel

Namespace DynamicUniverse
Public Class AutoTextureLoader
    ''' <summary>
    ''' Loaded is set after any load attempt, whether it succeeded or failed, so a failed texture is
    ''' not retried.
    ''' </summary>
    Private Structure TextureEntry
        Public FilePath As String
        Public Loaded As Boolean
        Public Failed As Boolean
        Public TextureName As String
    End Structure
    ''' <summary>
    ''' Index 0 is the empty slot created by ReDim textures(0), and real entries start at 1. With no
    ''' entries the upper bound is 0 and every loop over the array runs zero times.
    ''' </summary>
    Private textures() As TextureEntry
    Private initialized As Boolean
    Private worker As BackgroundWorker
    Private cancelRequested As Boolean
    Private busy As Boolean
    Private textureId As Integer
    Private m_word As String

    Sub New()
    End Sub

    Public Sub AddTexture(ByVal filePath As String)
        If filePath = "" Or filePath Is Nothing Then Exit Sub

        AddTexture(filePath, PathTools.GetTextureName(filePath))
    End Sub
    Public Sub AddTexture(ByVal filePath As String, ByVal textureName As String)
        ' When store flag 1568 is set, the path is ignored and no initialization happens.
        If ProtectedValues.Store.GetFlag(1568) Then Exit Sub
        If initialized = False Then Initialize()
        If filePath = "" Or filePath Is Nothing Then Exit Sub

        Dim i As Integer
        Dim foundit As Boolean
        ' The duplicate check ignores case, so "Sky.PNG" after "sky.png" returns here without
        ' calling Start.
        For i = 1 To textures.GetUpperBound(0)
            If textures(i).FilePath.ToLower = filePath.ToLower Then
                foundit = True
                Exit Sub
            End If
        Next
        If foundit = False Then
            ' The array grows by one slot at the end, so with an upper bound of 2 the new entry
            ' goes into index 3.
            i = textures.GetUpperBound(0) + 1
            ReDim Preserve textures(i)
            textures(i).FilePath = filePath
            textures(i).Loaded = False
            textures(i).TextureName = textureName
        End If

        ' While a run is active, busy makes Start return early, and the running loop picks up the
        ' new entry on a later pass, or the run restarts once it completes.
        Start()

    End Sub
    ''' <summary>
    ''' Start uses worker, so this must run first, and AddTexture calls it lazily.
    ''' </summary>
    Sub Initialize()
        initialized = True
        ReDim textures(0)

        worker = New BackgroundWorker
        worker.WorkerSupportsCancellation = True
        AddHandler worker.DoWork, AddressOf Worker_DoWork
        AddHandler worker.RunWorkerCompleted, AddressOf Worker_RunWorkerCompleted

    End Sub

    Public Sub Start()
        ' busy is set before RunWorkerAsync and cleared by Worker_DoWork, so it covers the whole
        ' run.
        If busy Then Exit Sub


        If worker.IsBusy = False Then
            busy = True
            worker.RunWorkerAsync()
        Else
            AppState.Log.AddMessage("There is a error within the content loader. Report this with the last thing you did.", False)
        End If
    End Sub
    ''' <summary>
    ''' The load loop checks cancelRequested between entries, and the completion handler then skips
    ''' any restart.
    ''' </summary>
    Public Sub Cancel()
        cancelRequested = True
        If worker IsNot Nothing Then worker.CancelAsync()
    End Sub
    ''' <summary>
    ''' This reports the worker's own state, including a pending cancellation, while IsBusy reports
    ''' the busy flag.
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
    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If ProtectedValues.Store.GetFlag(1572) Then


            ' Polls every 0.05 seconds until the engine reports that it is initialized.
            While AppState.Engine.IsInitialized = False
                AppState.WaitSeconds(0.05F)
            End While

            Dim loadedAny As Boolean
            Dim i As Integer
            Try
                ' Passes repeat so that entries added during a pass are picked up. For example,
                ' pass one loads 3 entries, pass two loads 1 entry added meanwhile, and pass three
                ' loads none and exits.
                While True
                    If cancelRequested Then
                        busy = False
                        Exit Sub
                    End If

                    loadedAny = False

                    For i = 1 To textures.GetUpperBound(0)
                        If textures(i).Loaded = False Then

                            ' The format is chosen again for each entry, Alpha if the lowercased
                            ' path contains the string from the store and Standard otherwise,
                            ' before that entry is loaded.
                            If textures(i).FilePath.ToLower.Contains(ProtectedValues.Store.GetString(116344)) Then
                                AppState.TextureSettings.SetTextureFormat(TextureTypes.Format.Alpha)
                            Else

                                AppState.TextureSettings.SetTextureFormat(TextureTypes.Format.Standard)
                            End If

                            ' Without a texture factory the run stops with no Result, so the
                            ' completion handler does not restart it.
                            If AppState.TextureFactory Is Nothing Then
                                busy = False
                                Exit Sub
                            End If
                            textureId = AppState.TextureFactory.LoadTexture(textures(i).FilePath, textures(i).TextureName)
                            ' A positive id counts as a success, and an id of zero or less is
                            ' logged as an error.
                            If textureId > 0 Then

                                AppState.Log.AddMessage("Automatically Loaded: " + textures(i).TextureName, False)
                            ElseIf textureId <= 0 Then

                                AppState.Log.AddError("Error Loading Auto-Texture: " + textures(i).TextureName, Nothing)
                            End If
                            textures(i).Loaded = True
                            loadedAny = True
                        End If

                        If cancelRequested Then
                            busy = False
                            Exit Sub
                        End If
                    Next

                    If loadedAny = False Then Exit While

                End While
                ' Result is set only when the passes finish normally, and an exception leaves it
                ' Nothing.
                e.Result = True
            Catch ex As Exception
                AppState.Log.AddError("Error Loading Auto-Textures", ex)
            End Try

            busy = False
        End If

    End Sub
    Private Sub Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' A restart happens only after a clean, uncancelled run, and it picks up entries added
        ' after the final pass.
        If cancelRequested OrElse e.Error IsNot Nothing OrElse e.Result Is Nothing Then Exit Sub
        For i As Integer = 1 To textures.GetUpperBound(0)
            If textures(i).Loaded = False Then
                Start()
                Exit Sub
            End If
        Next
    End Sub
End Class
End Namespace
