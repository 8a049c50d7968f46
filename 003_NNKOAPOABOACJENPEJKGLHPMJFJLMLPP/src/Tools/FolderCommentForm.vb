' Handles folders and files dropped onto DropPanel, and runs each dropped item through FileTools
' and PathTools according to its kind. A folder without subfolders has its files renamed and a
' marker file written inside it. A .wav file is converted and a marker written beside it. A .txt
' comment file is moved into a newly created folder. The two checkboxes are read at drop time:
' chkDate adds a date check against the marker, and chkDelete sends the source to the Recycle Bin.
' Every prompt is a Dialogs.MessageDialog styled from Globals.Skin, and the main window's status
' panel is set busy for the run and finished at its end.
Imports Microsoft.VisualBasic.FileIO


Namespace Tools
Public Class FolderCommentForm

    ''' <summary>
    ''' Returns the raw string from ShowAndWait, built from the folder name with "=yes" appended.
    ''' The only caller acts on the value "Error" alone.
    ''' </summary>
    Private Function AskFolderName(ByVal a As String) As String
        Dim b As New Dialogs.MessageDialog()

        b.AddOption("Directories", "|0|1", False)
        b.AddOption("Comments", "comment|comments", False)
        b.SetStyle(Globals.Skin.DialogStyle)
        b.SetKind(Dialogs.MessageKind.Question)

        b.SetMessage(a & "=yes")

        Return b.ShowAndWait()
    End Function

    ''' <summary>
    ''' Shows the given text as a warning and discards the dialog's result, so processing continues
    ''' whatever the user clicks.
    ''' </summary>
    Private Sub ShowDateWarning(ByVal o As String)
        Dim a As New Dialogs.MessageDialog()

        a.AddOption("Directories dates", "|0|1", False)
        a.SetStyle(Globals.Skin.DialogStyle)
        a.SetKind(Dialogs.MessageKind.Warning)
        a.SetMessage(o)
        a.ShowAndWait()
    End Sub

    Private Sub ShowCommentWarning(ByVal DirBio As String)

        Dim cam As New Dialogs.MessageDialog()

        cam.AddOption("Directories", "|0|1", False)
        cam.SetStyle(Globals.Skin.DialogStyle)
        cam.SetKind(Dialogs.MessageKind.Warning)

        ' The message is the folder path with "\Komment=NO" appended.
        cam.SetMessage(DirBio & "\Komment=NO")
        cam.ShowAndWait()
    End Sub

    Private Function ConfirmMove(ByVal Count As Integer) As Boolean
        Dim ms As New Dialogs.MessageDialog()

        ms.AddOption("Information", "question=yes", False)
        ms.AddOption("Buttons", "Yes|No", False)
        ms.SetStyle(Globals.Skin.DialogStyle)
        ms.SetKind(Dialogs.MessageKind.Question)

        ms.SetMessage("Вы уверены, что хотите переместить содержимое " & Count.ToString() & " папок?")

        ' Returns True only when the dialog returns exactly "Yes". Any other result, including
        ' closing the dialog, counts as a refusal.
        If (ms.ShowAndWait() = "Yes") Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub DropPanel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DropPanel.DragDrop
        Dim output As LogWindow = Globals.Log
        output.Write("Перемещение файлов...", False)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim arrDraggedItems() As String = e.Data.GetData(DataFormats.FileDrop)
            ' The user is asked to confirm only when more than one item is dropped. A single item
            ' is processed at once.
            If arrDraggedItems.Length > 1 Then
                ' Declining returns before the status panel is reset, so the status is left as it
                ' was and nothing is moved.
                If ConfirmMove(arrDraggedItems.Length) = False Then Return
            End If
            Globals.MainWindow.Status.Reset()
            Globals.MainWindow.Status.SetState(StatusPanel.State.Busy)

            For Each SourceFile As String In arrDraggedItems
                If IO.Directory.Exists(SourceFile) = True Then
                    Dim DirBio As New IO.DirectoryInfo(SourceFile)

                    If DirBio.GetDirectories.Length > 0 Then
                        Dim foldername As String = AskFolderName(DirBio.Name)

                        ' On "Error" the run stops for all remaining items, and Finish is called
                        ' first so the status panel leaves the busy state.
                        If foldername = "Error" Then
                            Globals.MainWindow.Status.Finish()
                            Return
                        End If
                    Else
                        ' For a folder C:\A the marker path starts as C:\A\ plus the suffix. It is
                        ' then replaced by whatever FreePath returns for it.
                        Dim hack As String = DirBio.FullName & "\Написание биографии"
                        hack = PathTools.FreePath(hack)

                        ' The files are renamed before they are listed again for WriteMarker, so
                        ' the marker is written from the renamed set.
                        FileTools.RenameFiles(DirBio.GetFiles)
                        DirBio.Refresh()

                        FileTools.WriteMarker(hack, DirBio.GetFiles)

                        ' Stays True when chkDate is off, so deletion then depends only on
                        ' chkDelete and on the marker file existing.
                        Dim DirDateCorrect As Boolean = True

                        If Me.chkDate.Checked Then
                            DirDateCorrect = FileTools.CheckDates(DirBio.GetFiles, hack)

                            If DirDateCorrect = False Then
                                ShowDateWarning("Невозможно сравнить даты [признак конца написания биографии] " & hack)
                            End If

                        End If

                        Try

                            ' The marker file must exist at its final path before the folder is
                            ' recycled, which makes a successful WriteMarker a condition for
                            ' deletion. A failure is logged and the loop moves on to the next
                            ' item.
                            If Me.chkDelete.Checked = True And DirDateCorrect = True Then
                                If IO.File.Exists(hack) Then
                                    FileIO.FileSystem.DeleteDirectory(SourceFile, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin)
                                End If
                            End If
                        Catch ex As Exception
                            Globals.Log.WriteError("Невозможно удалить папку " & SourceFile, ex)
                        End Try

                    End If
                ElseIf IO.File.Exists(SourceFile) Then

                    Dim fileBio As New IO.FileInfo(SourceFile)

                    Select Case fileBio.Extension.ToLower
                        Case ".wav"
                            Dim fic(0) As IO.FileInfo
                            fic(0) = fileBio

                            ' The suffix is appended straight to the path returned by
                            ' RemoveExtension, with no separator added, so the marker sits beside
                            ' the dropped file.
                            Dim hack As String = PathTools.RemoveExtension(fileBio.FullName) & "Написание биографии"

                            hack = PathTools.FreePath(hack)

                            ' The array now holds the converted file returned by ConvertAudio, so
                            ' the marker is written for that file and not for the dropped .wav.
                            fic(0) = New IO.FileInfo(FileTools.ConvertAudio(fileBio.FullName))
                            FileTools.WriteMarker(hack, fic)

                            Dim DirDateCorrect As Boolean = True

                            If Me.chkDate.Checked Then
                                ' The date check compares the original dropped file, not the
                                ' converted one, with the marker.
                                DirDateCorrect = FileTools.CheckFileDate(SourceFile, hack)

                                If DirDateCorrect = False Then
                                    ShowDateWarning("Невозможно сравнить даты [признак конца написания биографии] " & hack)
                                End If
                            End If

                            Try
                                ' The original .wav is recycled only when both boxes allow it and
                                ' the marker exists. Failures are logged and do not stop the loop.
                                If Me.chkDelete.Checked = True And DirDateCorrect = True Then
                                    If IO.File.Exists(hack) Then
                                        FileIO.FileSystem.DeleteFile(fileBio.FullName, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin)
                                    End If
                                End If
                            Catch ex As Exception
                                Globals.Log.WriteError("Невозможно удалить файл " & fileBio.FullName, ex)
                            End Try

                        Case ".txt"
                            If FileTools.IsCommentFile(SourceFile, True) Then

                                ' The new folder is named from the comment file's path without its
                                ' extension, made unique by FreeFolderPath.
                                Dim DirComment As String = PathTools.RemoveExtension(SourceFile)
                                DirComment = PathTools.FreeFolderPath(DirComment)
                                Dim newFolder As System.IO.DirectoryInfo = IO.Directory.CreateDirectory(DirComment)

                                Dim commentFileMove As Boolean = FileTools.MoveCommentFile(SourceFile, newFolder.FullName)

                                ' The source .txt is recycled only if MoveCommentFile reported
                                ' success. No date check applies to this case.
                                If chkDelete.Checked Then
                                    If commentFileMove Then
                                        FileIO.FileSystem.DeleteFile(SourceFile, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin)
                                    End If
                                End If

                            End If
                    End Select

                End If

            Next
            Globals.MainWindow.Status.Finish()
        End If
    End Sub

    Private Sub DropPanel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DropPanel.DragEnter
        ' Accepts the drag as Copy only for a non-null, non-empty file-drop list. Anything else
        ' gets None, so no drop is delivered.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim arrDraggedItems() As String = e.Data.GetData(DataFormats.FileDrop)
            If Not arrDraggedItems Is Nothing Then
                If arrDraggedItems.Length > 0 Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
            Else
                e.Effect = DragDropEffects.None
            End If

        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub DropPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DropPanel.Paint

    End Sub

    Private Sub FolderCommentForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clears the global reference so Globals.FolderCommentWindow no longer points at a closed
        ' form.
        Globals.FolderCommentWindow = Nothing
    End Sub

    ''' <summary>
    ''' Sets fixed Russian captions for the window, the label, the three links and the two
    ''' checkboxes.
    ''' </summary>
    Public Sub ApplyLanguage()

        Me.Text = "Создать копию содержания папки"
        labdrag.Text = "Перемести папки с комментариями сюда."
        LinkShow.Text = "Показать"
        LinkCreateCopy.Text = "Создать"
        LinkOpenFolder.Text = "Открыть"

        chkDelete.Text = "После выполнения удалить в корзину"
        chkDate.Text = "Проверить совпадение дат."

    End Sub

    Private Sub FolderCommentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ApplyLanguage()
        ' Both options start switched on each time the form loads.
        chkDelete.Checked = True
        chkDate.Checked = True
    End Sub

    Private Sub LinkShow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkShow.LinkClicked
        PathTools.OpenUrl("http://docs.example/lexicon/dynamic/scripts.html#FolderComment")
    End Sub

    Private Sub LinkCreateCopy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCreateCopy.LinkClicked
        ' The copy is created first, then the folder given by CopyFolderPath("") is opened, so the
        ' new copy is there when the folder appears.
        Globals.ContentCopy.Create()

        PathTools.OpenFolder(PathTools.CopyFolderPath(""))

    End Sub

    Private Sub LinkOpenFolder_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkOpenFolder.LinkClicked

        PathTools.OpenFolder(PathTools.CopyFolderPath(""))

    End Sub

    ''' <summary>
    ''' chkDelete.Checked is read directly in DropPanel_DragDrop for each item, so a change needs no
    ''' handling here.
    ''' </summary>
    Private Sub chkDelete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDelete.CheckedChanged

    End Sub
End Class
End Namespace
