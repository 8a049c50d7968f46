' Saves the current render surface texture to a PNG file on a background thread, then loads that
' file as the scene background. Render starts the worker only when it is idle. It stores the
' target path in a field that RenderWork reads, and it sets the flag that IsBusy reports.
Imports System.ComponentModel
Imports System.IO.Compression
Imports SlimDX.Direct3D9
Imports Squid
Imports System.Collections.Concurrent
Imports System.IO


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class BackgroundRenderer
    Dim ready As Boolean
    Private renderPass As Integer
    
    Dim worker As BackgroundWorker


    Dim working As Boolean
    Dim filename As String

    Public Sub New()
        MyBase.New()
        ready = False
        ready = True
        worker = New BackgroundWorker()
        AddHandler worker.DoWork, AddressOf RenderWork
    End Sub


    Public Sub Render(ByVal file As String)

        If worker.IsBusy = False Then
            filename = file
            working = True
            worker.RunWorkerAsync()
        Else
            Globals.DebugConsole.AddLine("BackGroundRenderer Busy", False)
        End If

    End Sub

    Public ReadOnly Property IsBusy() As Boolean
        Get
            Return working
        End Get
    End Property


    Private Sub RenderWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)


        Try
            Globals.TextureFactory.SaveTexture(Globals.RenderSurface.GetTexture(), filename, MTV3D65.CONST_TV_IMAGEFORMAT.TV_IMAGE_PNG)
            ' The bitmap reads back the file that was just written, so the save must finish before
            ' this line.
            Dim bmp As Bitmap = New Bitmap(filename)
            Globals.Background.SetImage(bmp)
        Finally
            ' IsBusy stays True until the new background is set or the work fails, and only this line clears it.
            working = False
        End Try
        ' Runs only when saving and loading both succeed. An exception skips this line and passes
        ' to the BackgroundWorker, which reports it through its completion arguments.
        Globals.Gui.ShowMessage("Finished saving output.")


    End Sub

End Class
End Namespace
