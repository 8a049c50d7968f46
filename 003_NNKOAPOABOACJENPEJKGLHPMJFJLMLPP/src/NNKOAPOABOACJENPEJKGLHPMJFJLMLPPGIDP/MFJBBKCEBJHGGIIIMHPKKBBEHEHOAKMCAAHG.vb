' Screenshot saver (the screenshot path with a date in the name): writes the second render surface's
' texture to the file on a worker, then clears the pending-save flag the caller set.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class MFJBBKCEBJHGGIIIMHPKKBBEHEHOAKMCAAHG
        Private ReadOnly worker As New System.ComponentModel.BackgroundWorker
        Private filename As String

        Public Sub New()
            AddHandler worker.DoWork, AddressOf SaveWork
        End Sub

        Public Sub EKKOHMNKJBKFLBFIDMJLBEAHLJBODNFACDHI(ByVal file As String)
            filename = file
            If Not worker.IsBusy Then worker.RunWorkerAsync()
        End Sub

        Private Sub SaveWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            Try
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FDGOLEHIEGDKFCELEEJLJJBKJGKMFPGLANBO.SaveTexture(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FFNJFMJNNHDDNEAIBCGAELOGNKDPNPHEFHKA.GetTexture(), filename, CType(3, MTV3D65.CONST_TV_IMAGEFORMAT))
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(filename, ex)
            End Try
            DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.BCMBFJCPLBOPGJIFKLKMLKMADLLOJMIAMBMG = False
        End Sub
    End Class
End Namespace
