' Carries out command-line requests to open a folder, launch a path, or copy and unpack the files
' and folders passed in, reporting through message dialogs and a report window. HandlePackage is
' the main path. It asks for confirmation when given several arguments, then opens the report
' window. It first checks whether the arguments are delete-list files (ProcessDeleteLists, then
' RunDeleteLists), and only when none is does it walk each argument. Folders and files are copied
' to new destinations, optionally verified, and their sources sent to the Recycle Bin; every exit
' after EnsureOpen goes through FinishReport.
Namespace Utilities
Public Class CmdLineHandler
    ''' <summary>
    ''' Shows a question dialog with two buttons and returns the raw string ShowAndWait gives back;
    ''' HandlePackage compares it with one fixed value to decide whether to abort.
    ''' </summary>
    Private Shared Function AskFolderName(ByVal name As String) As String
        Dim dialog As New Dialogs.MessageDialog()
        dialog.AddButton("\", "_", False)
        dialog.AddButton("/", "_", False)
        dialog.SetIcon(AppGlobals.Icons.Main)
        dialog.SetKind(Dialogs.DialogKind.Question)
        dialog.SetText(name & "small_")
        Return dialog.ShowAndWait()
    End Function
    Private Shared Sub ShowError(ByVal message As String)
        Dim dialog As New Dialogs.MessageDialog()
        dialog.AddButton("", "", False)
        dialog.SetIcon(AppGlobals.Icons.Main)
        dialog.SetKind(Dialogs.DialogKind.Error)
        dialog.SetText(message)
        dialog.ShowAndWait()
    End Sub
    Private Shared Sub ShowDeleteNotice(ByVal name As String)
        Dim dialog As New Dialogs.MessageDialog()
        dialog.AddButton("", "", False)
        dialog.SetIcon(AppGlobals.Icons.Main)
        dialog.SetKind(Dialogs.DialogKind.Error)
        dialog.SetText(name & "__")
        dialog.ShowAndWait()
    End Sub
    ''' <summary>
    ''' Returns True only when ShowAndWait returns exactly "yes"; any other result, including a
    ''' different casing, counts as a refusal.
    ''' </summary>
    Private Shared Function ConfirmRecursiveDelete(ByVal count As Integer) As Boolean
        Dim dialog As New Dialogs.MessageDialog()
        dialog.AddButton("Warning!", "", False)
        dialog.AddButton("", "", False)
        dialog.SetIcon(AppGlobals.Icons.Main)
        dialog.SetKind(Dialogs.DialogKind.Question)
        dialog.SetText("You are about to delete data recursively with " & count.ToString() & " command line arguments. This could result in data loss.")
        If dialog.ShowAndWait() = "yes" Then Return True Else Return False
    End Function

    Public Shared Sub HandleOpen(ByVal args() As String)
        ' Does nothing unless exactly one argument is given; with zero or several arguments no
        ' folder is opened.
        If args.Length = 1 Then
            ShellTools.OpenFolder(args(0))
        End If
    End Sub
    ''' <summary>
    ''' Lists only the directory's top-level files, since GetFiles is called without a search
    ''' option, and passes their full paths to the array overload. An empty directory yields a
    ''' zero-length array and therefore False.
    ''' </summary>
    Private Shared Function ProcessDeleteLists(ByVal dir As System.IO.DirectoryInfo) As Boolean
        Dim paths() As String = New String() {}
        For Each fileInfo As System.IO.FileInfo In dir.GetFiles
            ' The array starts empty with GetUpperBound(0) = -1, so each pass grows it by one slot
            ' and fills the new last slot; three files take the bound from -1 to 0, 1, then 2.
            ReDim Preserve paths(paths.GetUpperBound(0) + 1)
            paths(paths.GetUpperBound(0)) = fileInfo.FullName
        Next
        Return ProcessDeleteLists(paths)
    End Function
    ''' <summary>
    ''' Scans for the first existing file whose extension reaches a branch that calls
    ''' RunDeleteLists. That call gets the whole array, not just the matching file, and the method
    ''' then returns True; if no file reaches such a branch it returns False and nothing is run.
    ''' </summary>
    Private Shared Function ProcessDeleteLists(ByVal files() As String) As Boolean
        For Each s As String In files
            If (System.IO.File.Exists(s)) Then
                Dim FileInfo1 As System.IO.FileInfo = New System.IO.FileInfo(s)
                Select Case FileInfo1.Extension.ToLower
                    Case Is = ""
                    Case Is = ""
                    Case Is = ""
                        RunDeleteLists(files)
                        ' Jumping to postdelete skips Return False and ends the loop, so
                        ' RunDeleteLists runs at most once per call.
                        GoTo postdelete
                    Case Is = ""
                        RunDeleteLists(files)
                        GoTo postdelete
                End Select
            End If
        Next
        Return False
postdelete:
        Return True
    End Function
    ''' <summary>
    ''' Each line of a matching file becomes one entry: lines from one extension go to donotdel and
    ''' lines from the other go to dellist. Paths that no longer exist are skipped.
    ''' </summary>
    Private Shared Sub RunDeleteLists(ByVal files As String())
        Dim dellist As New ArrayList
        Dim donotdel As New ArrayList
        For Each s As String In files
            If System.IO.File.Exists(s) Then
                Dim FI As New System.IO.FileInfo(s)
                Select Case FI.Extension.ToLower
                    Case Is = ""
                        Dim contentlines As String() = System.IO.File.ReadAllLines(s)
                        For Each content As String In contentlines
                            donotdel.Add(content)
                        Next
                    Case Is = ""
                        Dim contentlines As String() = System.IO.File.ReadAllLines(s)
                        For Each content As String In contentlines
                            dellist.Add(content)
                        Next
                End Select
            End If
        Next
        ' Without at least one deletion entry nothing is built or opened, even if exclusion
        ' entries were read.
        If dellist.Count > 0 Then
            Dim ChosenDir As String = ""
            ' ChosenDir is handed over empty, and afterwards the same variable is opened and
            ' tested with IsValidFolder to choose between selecting it and showing the folder from
            ' GetFolder.
            DeleteListTools.BuildDeleteList(dellist, donotdel, ChosenDir)
            ShellTools.OpenFolder(ChosenDir)
            If PathTools.IsValidFolder(ChosenDir) Then
                PathTools.SelectFolder(ChosenDir)
            Else
                PathTools.ShowFolder(PathTools.GetFolder(""))
            End If
        End If
    End Sub
    Private Shared Sub FinishReport()
        AppGlobals.Forms.ReportWindow.Finish()
    End Sub
    ''' <summary>
    ''' Logs the command first, then starts a process only when exactly one argument is present; any
    ''' exception from Process.Start is caught and discarded, so the caller never sees a failure.
    ''' </summary>
    Public Shared Sub HandleDelete(ByVal args() As String)
        Dim dde As String = "DELETE"
        AppGlobals.Logger.LogCommand(dde, False)
        If args.Length = 1 Then
            Try
                Process.Start("", args(0))
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' delvdf turns on verification of each copy, and delDIR turns on sending sources to the
    ''' Recycle Bin once their copy succeeds.
    ''' </summary>
    Public Shared Sub HandlePackage(ByVal filenames() As String, ByVal delvdf As Boolean, ByVal delDIR As Boolean)
        Dim dde As String = "RDC"
        AppGlobals.Logger.LogCommand(dde, False)
        ' Confirmation is asked only for two or more arguments; declining leaves before the report
        ' window is opened, so no FinishReport is needed.
        If filenames.Length > 1 Then
            If ConfirmRecursiveDelete(filenames.Length) = False Then
                GoTo asdsad
            End If
        End If
        'Check for or open the reporting system.
        AppGlobals.Forms.ReportWindow.EnsureOpen()
        AppGlobals.Forms.ReportWindow.SetState(ReportState.Working)
        'initial vdf check
        If ProcessDeleteLists(filenames) = True Then
            FinishReport()
            GoTo asdsad
        End If
        For Each s As String In filenames 'Cycle through every filename.
            If System.IO.Directory.Exists(s) Then 'If the file is a maps folder.
                Dim di As New System.IO.DirectoryInfo(s)
                ' A folder that holds delete-list files ends the entire command here, skipping
                ' every remaining argument.
                If ProcessDeleteLists(di) Then
                    FinishReport()
                    GoTo asdsad
                End If
                ' Folders that contain subfolders are never copied; the user is asked instead. One
                ' specific answer aborts the whole run, and any other answer moves on to the next
                ' argument.
                If di.GetDirectories().Length > 0 Then 'Wont install whats probably a collection of folders
                    Dim selectedfolder As String = AskFolderName(di.Name)
                    If selectedfolder = "UniverseSandbox202" Then
                        FinishReport()
                        GoTo asdsad
                    End If
                Else
                    'Create Destination
                    Dim Destination As String = di.FullName & ""
                    'Appropriate Output Name
                    Destination = PathTools.GetUniquePath(Destination)
                    'Refresh File Info
                    PackageTools.RefreshFiles(di.GetFiles())
                    ' Refresh reloads di's cached state after RefreshFiles, before its files are
                    ' listed again for the copy.
                    di.Refresh()
                    'Copy All
                    PackageTools.CopyFiles(Destination, di.GetFiles())
                    ' Stays True when verification is off, so delDIR alone decides whether the
                    ' source folder is removed.
                    Dim aaaa As Boolean = True
                    If delvdf Then
                        aaaa = PackageTools.VerifyFiles(di.GetFiles(), Destination)
                        If aaaa = False Then
                            ShowError("" & Destination)
                        End If
                    End If
                    Try
                        If delDIR = True And aaaa = True Then
                            ' The source folder is recycled only if Destination exists as a file,
                            ' so a copy that produced nothing leaves the source in place; errors
                            ' are logged and the loop continues.
                            If System.IO.File.Exists(Destination) Then FileIO.FileSystem.DeleteDirectory(s, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                        End If
                    Catch ex As Exception
                        AppGlobals.Logger.LogError("" & s, ex)
                    End Try
                End If
            ElseIf System.IO.File.Exists(s) Then 'If the file is a maps captures file.
                Dim fi As New System.IO.FileInfo(s)
                Select Case fi.Extension.ToLower
                    Case Is = ""
                        Dim files(0) As System.IO.FileInfo
                        files(0) = fi
                        Dim destreplayer As String = PathTools.StripExtension(fi.FullName) & ""
                        destreplayer = PathTools.GetUniquePath(destreplayer)
                        ' The copied file is the one GetSourceFile returns, not necessarily s.
                        ' Verification still compares s with the destination, while the later
                        ' deletion targets files(0).
                        files(0) = New System.IO.FileInfo(PackageTools.GetSourceFile(fi.FullName))
                        PackageTools.CopyFiles(destreplayer, files)
                        Dim bbbbrrr As Boolean = True
                        If delvdf = True Then
                            bbbbrrr = PackageTools.VerifyFile(s, destreplayer)
                            If bbbbrrr = False Then
                                ShowError("" & destreplayer)
                            End If
                        End If
                        Try
                            ' AndAlso checks the destination on disk only after both flags are
                            ' True.
                            If (delDIR = True And bbbbrrr = True) AndAlso System.IO.File.Exists(destreplayer) Then
                                FileIO.FileSystem.DeleteFile(files(0).FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                            End If
                        Catch ex As Exception
                            AppGlobals.Logger.LogError("" & files(0).FullName, ex)
                        End Try
                    Case Is = ""
                        ' The archive is extracted into a newly created folder named after it
                        ' without its extension. It is recycled only when delDIR is set and
                        ' ExtractArchive returned True; this branch has no delvdf check.
                        If PackageTools.IsArchive(s, True) Then
                            Dim targetname = PathTools.StripExtension(s)
                            targetname = PathTools.GetUniqueFolder(targetname)
                            Dim dest As System.IO.DirectoryInfo = System.IO.Directory.CreateDirectory(targetname)
                            Dim collect As Boolean = PackageTools.ExtractArchive(s, dest.FullName)
                            If delDIR = True Then
                                If collect Then FileIO.FileSystem.DeleteFile(s, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                            End If
                        End If
                End Select
            End If
        Next
        ' Reached only when every argument has been processed without an early abort.
        FinishReport()
asdsad:
    End Sub

End Class
End Namespace
