Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
' Opens files dropped on the main window's zones or named on the command line: a simulation is opened as it is or
' as a copy in the user's folder; dropped files are taken into that folder.
Public Module MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH
    ' Opens one simulation file: it becomes the current file, the next frame loads it and the list of saved simulations
    ' shows it. A damaged archive is reported instead.
    Public Sub JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI(ByVal files() As String)
        Dim file As String = files(0)
        If file.ToLower().EndsWith(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.FILE_EXTENSION) AndAlso Not ZipHelpers.BLIBJOPFEPBNGDIKKMNMIIKOFFBPKPAJJAPO(file, True) Then Return
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF = file
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.HKFGPIILPAEFNFEPJGHICAMGFOLKIBLAIMPJ = True
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.HAPPMFGJLILAALAEKEIMMAHAEHDEJIHAPILA.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(file, If(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG Is Nothing, 0, DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG.FrameCount), GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG.Simulation)
    End Sub

    ' Opens a copy of one simulation file, taken into the user's folder first, so the original stays as it was.
    Public Sub GLPFNIMHKAIICOCJGOAKFCPFOPBDJLIJOEBH(ByVal files() As String)
        Dim copies = TakeIn(files, False, True)
        If copies.Length > 0 Then JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI(New String() {copies(0).FullName})
    End Sub

    ' Takes every dropped file into the user's folder; the drop window's options send the originals to the
    ' recycle bin and give the copies the originals' dates. A single file then gets the program's renaming rule.
    Public Sub GOBHNHOPIJCKGLFCMNOAHIKEELDPMEHOHJMG(ByVal files() As String, ByVal moveToRecycle As Boolean, ByVal keepDate As Boolean)
        ZipHelpers.NAGMEBCFLBJKMOFGPDKHENALICHDMNLMLAEC(TakeIn(files, moveToRecycle, keepDate))
    End Sub

    Private Function TakeIn(ByVal files() As String, ByVal moveToRecycle As Boolean, ByVal keepDate As Boolean) As IO.FileInfo()
        Dim result As New List(Of IO.FileInfo)
        Dim folder As String = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI("")
        IO.Directory.CreateDirectory(folder)
        For Each file As String In files
            Try
                Dim target As String = JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.LOEKLJMANJPPCNFMHGJPKDPNOGCFDDFDDDFI(IO.Path.Combine(folder, IO.Path.GetFileName(file)))
                IO.File.Copy(file, target)
                If keepDate Then ZipHelpers.LIPBFOCOGLOHJPHPFPBINKPAICAMDBPHFBHK(file, target)
                If moveToRecycle Then Recycle(file)
                result.Add(New IO.FileInfo(target))
            Catch ex As Exception
                DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(file, ex)
            End Try
        Next
        Return result.ToArray()
    End Function

    ' The recycle bin on Windows; elsewhere the desktop's trash folder.
    Private Sub Recycle(ByVal file As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
        Else
            Dim trash As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".local", "share", "Trash", "files")
            IO.Directory.CreateDirectory(trash)
            IO.File.Move(file, JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI.LOEKLJMANJPPCNFMHGJPKDPNOGCFDDFDDDFI(IO.Path.Combine(trash, IO.Path.GetFileName(file))))
        End If
    End Sub
End Module
End Namespace
