' Runs as a hidden setup form that associates the document extension with an executable found
' beside its own folder. Load reads the first command-line argument to choose silent mode, checks
' that the executable and document icon exist, asks before replacing an existing association, then
' fills a FileTypeRegistrar and calls CreateType. Every path ends in Application.Exit, and any
' exception, such as lacking rights to write HKEY_CLASSES_ROOT, reaches the catch block.
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.AccessControl

Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Hide()
        ' Moving the form far off-screen keeps it out of view while the handler runs.
        Me.Location = New Point(-10000, -10000)

        Dim silent As Boolean = False


        Try

            Dim dir As String = ""
            Dim commands As String = ""


            If My.Application.CommandLineArgs.Count <> 0 Then
                commands = My.Application.CommandLineArgs.Item(0)
                ' Any non-empty first argument, whatever its text, turns on silent mode, which
                ' suppresses every message box, so failures then exit without notice.
                If commands <> "" Then silent = True
            End If

            dir = Application.StartupPath & "\..\"

            Dim path As New FileInfo(FindFile("Universe Sandbox.exe", (Application.StartupPath)))
            Dim docFileInfo As New FileInfo(dir & "graphics\icon-document.ico")


            If path.Exists = False Then
                If silent = False Then MsgBox("Can't find 'Universe Sandbox.exe':" & vbCrLf & path.FullName)
                Application.Exit()
                Exit Sub
            End If

            If docFileInfo.Exists = False Then
                If silent = False Then MsgBox("Can't find 'icon-document.ico':" & vbCrLf & docFileInfo.FullName)
                Application.Exit()
                Exit Sub
            End If

            ' In silent mode an existing association is overwritten without asking.
            If WindowsSpecific.DoesRootKeyExist(".ubox") And Not silent Then

                Dim answer As MsgBoxResult = MsgBox("A UBOX file association already exists." & vbCrLf & "Would you like to associate UBOX files with this copy of Universe Sandbox?" & vbCrLf & "Clicking Yes is recommended.", MsgBoxStyle.YesNo, "Universe Sandbox File Association Setup")

                If answer = MsgBoxResult.No Then
                    Application.Exit()
                    Exit Sub
                End If

            End If

            Dim ui As FileTypeRegistrar = New FileTypeRegistrar
            With ui
                .Base = "UniverseSandbox.Document"
                .FullPath = path.FullName
                .FileExtension = "ubox"
                .ContentType = "application/Universe Sandbox File"
                .OpenCommand = "Open"
                .IconIndex = 0
                .IconPath = docFileInfo.FullName
                .ProperName = "Universe Sandbox"
                .CreateType()
            End With
            ui = Nothing


            If silent = False Then MsgBox("UBOX file association is now setup.")
            Application.Exit()


        Catch ex As Exception
            If silent = False Then MsgBox("You need to run this program with administrator permissions." & vbCrLf & "Right click on this program and select 'Run as administrator'." & vbCrLf & vbCrLf & "Error: " & ex.Message)
            Application.Exit()


        End Try


    End Sub

    Shared Function FindFile(ByVal FileName As String, ByVal StartIn As String) As String
        ' With StartIn "C:\A\setup" it tries "C:\A\X.exe", then "C:\A\bin\X.exe"; if neither
        ' exists it returns the first path, so the caller's Exists check fails and reports that
        ' location.
        Dim inf As New FileInfo(StartIn & "\..\" & FileName)

        If inf.Exists Then Return inf.FullName

        inf = New FileInfo(StartIn & "\..\bin\" & FileName)
        If inf.Exists Then Return inf.FullName

        inf = New FileInfo(StartIn & "\..\" & FileName)
        Return inf.FullName 'if all else fails

    End Function


End Class
