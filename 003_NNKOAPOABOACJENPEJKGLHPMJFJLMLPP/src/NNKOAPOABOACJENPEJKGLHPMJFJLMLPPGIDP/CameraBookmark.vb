' Pairs an integer bookmark field with a CameraView that the constructor builds at scale 2.0, then
' initializes and enables.
Imports System.Collections.Concurrent
Imports System.IO.Compression
Imports SlimDX.Direct3D9
Imports Squid


Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class CameraBookmark
    Public BOOKMARK As Integer
    Public BKCK As CameraView

    Public Sub New()
        MyBase.New()

        BKCK = New CameraView()
        BKCK.SetScale(2.0F)
        BKCK.Initialize()
        BKCK.SetEnabled(True)


    End Sub


End Class
End Namespace
