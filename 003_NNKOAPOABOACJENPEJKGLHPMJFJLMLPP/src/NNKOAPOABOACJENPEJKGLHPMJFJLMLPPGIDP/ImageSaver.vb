' Writes the current render surface texture to a PNG file on a BackgroundWorker thread. Save
' stores the path and starts the worker only when it is idle. SaveWork then clears both the
' scene's ImageSavePending flag and the working flag that IsBusy reports.
Imports System.ComponentModel
Imports System.IO.Compression
Imports SlimDX.Direct3D9
Imports Squid
Imports System.Collections.Concurrent
Imports System.IO


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class ImageSaver
    Dim ready As Boolean
    
    Dim worker As BackgroundWorker


    Dim working As Boolean
    Dim filename As String

    Public Sub New()
        MyBase.New()
        ready = False
        ready = True
        worker = New BackgroundWorker()
        AddHandler worker.DoWork, AddressOf SaveWork
    End Sub


    Public Sub Save(ByVal file As String)

        working = True
        If worker.IsBusy = False Then
            filename = file
            worker.RunWorkerAsync()
        Else
            Globals.DebugConsole.AddLine("image saver Busy", False)
        End If

    End Sub

    Public ReadOnly Property IsBusy() As Boolean
        Get
            Return working
        End Get
    End Property


    Private Sub SaveWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Globals.TextureFactory.SaveTexture(Globals.RenderSurface.GetTexture(), filename, MTV3D65.CONST_TV_IMAGEFORMAT.TV_IMAGE_PNG)
        Catch ex As Exception
            Globals.Gui.ShowError("ImageSaver Error: ", True)
        End Try
        
        Globals.Scene.ImageSavePending = False
        working = False
    End Sub

End Class
End Namespace
