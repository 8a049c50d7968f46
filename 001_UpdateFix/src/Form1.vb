' Clears two per-user update cache folders by sending them to the Recycle Bin, either when Button1
' is clicked or at load when the first command-line argument is non-empty. In the command-line
' case the form is kept out of view and _ShowMessages is cleared, so no message boxes appear.
' DeleteUpdateCache tries each folder in its own Try block, so a failure on the first does not
' stop the second.
Option Explicit On
Imports System.IO
Imports System.Runtime.InteropServices.Marshal


Public Class Form1
    ''' <summary>
    ''' Set True on every load and cleared only in command-line mode; it gates every MsgBox below.
    ''' </summary>
    Dim _ShowMessages As Boolean
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DeleteUpdateCache()
    End Sub


    Sub DeleteUpdateCache()

        Dim wyUpdateAUCache As String
        wyUpdateAUCache = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\wyUpdate AU"

        Dim wcCache As String
        ' The path is the USERPROFILE value with "\wc" appended.
        wcCache = GetRootUserFolder() & "\wc"

        Dim Success As Boolean
        Success = True

        Try
            Dim wyUpdateAUCacheFolder As New DirectoryInfo(wyUpdateAUCache)

            If wyUpdateAUCacheFolder.Exists = True Then
                ' OnlyErrorDialogs lets the shell show error dialogs whatever _ShowMessages says.
                FileIO.FileSystem.DeleteDirectory(wyUpdateAUCacheFolder.FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            End If
        Catch ex As Exception
            If _ShowMessages = True Then
                MsgBox("Resetting Update Cache A Failed" & vbNewLine & ex.ToString)
            End If
            ' Success goes False if either folder fails.
            Success = False
        End Try

        Try
            Dim wcCacheFolder As New DirectoryInfo(wcCache)

            If wcCacheFolder.Exists Then
                FileIO.FileSystem.DeleteDirectory(wcCacheFolder.FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            End If
        Catch ex As Exception
            If _ShowMessages = True Then
                MsgBox("Resetting Update Cache B Failed" & vbNewLine & ex.ToString)
            End If
            Success = False
        End Try

        If Success = True Then
            If _ShowMessages = True Then
                MsgBox("Update system fixed." & vbNewLine & "Run Universe Sandbox and try again.")
            End If
            ' The application exits when both folders were handled; after any failure it
            ' stays open, unless running silently.
            Application.Exit()
        ElseIf _ShowMessages = False Then
            Application.Exit()
        End If


    End Sub

    Shared Function GetRootUserFolder() As String
        Return Environ("USERPROFILE")
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _ShowMessages = True
            With My.Application
                Dim FullPath As String = ""
                ' With no arguments the form stays visible with messages on, waiting for Button1.
                If .CommandLineArgs.Count = 0 Then Exit Sub
                FullPath = .CommandLineArgs.Item(0)
                If FullPath <> "" Then
                    _ShowMessages = False
                    Me.Hide()
                    ' Moving the form off-screen and out of the taskbar keeps it hidden if it is
                    ' shown after Load.
                    Me.Location = New Point(-10000, -10000)
                    Me.ShowInTaskbar = False
                    ' In this mode DeleteUpdateCache always ends with Application.Exit.
                    DeleteUpdateCache()
                End If
            End With
        Catch ex As Exception

        End Try

    End Sub


End Class
