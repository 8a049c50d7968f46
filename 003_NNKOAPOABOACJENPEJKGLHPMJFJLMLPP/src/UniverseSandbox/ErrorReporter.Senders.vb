' The names the report, feedback and activation forms send and wait through, written from their callers: each
' send is ErrorReporter.SendReport (same six arguments, same results), and the busy windows are one wait cursor.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Public Class Mailer
    Inherits UniverseSandbox.ErrorReporter
    Public Shared Function Send(ByVal reportType As String, ByVal message As String, ByVal userEmail As String, ByVal includeDiagnostics As Boolean, ByVal attachmentFiles As String, ByVal showErrors As Boolean) As SendResult
        Return SendReport(reportType, message, userEmail, includeDiagnostics, attachmentFiles, showErrors)
    End Function
    Public Shared Function SendFeedback(ByVal reportType As String, ByVal message As String, ByVal userEmail As String, ByVal includeDiagnostics As Boolean, ByVal attachmentFiles As String, ByVal showErrors As Boolean) As SendResult
        Return SendReport(reportType, message, userEmail, includeDiagnostics, attachmentFiles, showErrors)
    End Function
End Class

Public NotInheritable Class WebHelper
    Public Enum OpenResult
        Success = UniverseSandbox.ErrorReporter.SendResult.Sent
        Failed = UniverseSandbox.ErrorReporter.SendResult.Failed
        InvalidAddress = UniverseSandbox.ErrorReporter.SendResult.InvalidAddress
    End Enum
    Public Shared Function OpenURL(ByVal reportType As String, ByVal message As String, ByVal userEmail As String, ByVal includeDiagnostics As Boolean, ByVal attachmentFiles As String, ByVal showErrors As Boolean) As OpenResult
        Return CType(UniverseSandbox.ErrorReporter.SendReport(reportType, message, userEmail, includeDiagnostics, attachmentFiles, showErrors), OpenResult)
    End Function
End Class

' A busy sign over a form while it sends: the wait cursor, from creation until it is closed or hidden.
Public Class ProgressDialog
    Private ReadOnly owner As Form
    Public Sub New(ByVal form As Form, ByVal delay As Single, ByVal show As Boolean)
        owner = form
        If show Then owner.Cursor = Cursors.WaitCursor
    End Sub
    Public Sub CloseDialog()
        owner.Cursor = Cursors.Default
    End Sub
    Public Sub HideDialog()
        owner.Cursor = Cursors.Default
    End Sub
End Class

Public Class BusyOverlay
    Inherits ProgressDialog
    Public Sub New(ByVal form As Form, ByVal delay As Single, ByVal show As Boolean)
        MyBase.New(form, delay, show)
    End Sub
    Public Sub Finish()
        CloseDialog()
    End Sub
    Public Sub Close()
        CloseDialog()
    End Sub
End Class

' The start's message window under the names the report form uses: Add is a button, Initialize shows it.
Partial Public Class Dialogs
    Public Enum E_size : tiny : End Enum
    Public Class CustomMessage
        Inherits MessageDialog
        Public Sub Add(ByVal text As String, ByVal value As String, ByVal isDefault As Boolean)
            AddButton(text, value, isDefault)
        End Sub
        Public Sub SetLayout(ByVal size As E_size)
        End Sub
        Public Sub Initialize(ByVal text As String)
            Show(text)
        End Sub
    End Class
End Class

' The program's file helpers (Util) with the paths the report form asks for.
Public Class FileUtil
    Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.Util
    ' A file next to the program's log.
    Public Shared Function GetFilePath(ByVal name As String, ByVal extension As String) As String
        Return GetLocalAppDataFile(name & extension)
    End Function
    ' The folder screenshots are saved to (the program's base folder).
    Public Shared Function GetFolderPath(ByVal name As String) As String
        Return GetBaseFolderFile(name)
    End Function
    ' The log file the report's log link opens.
    Public Shared Function GetReportAddress(ByVal name As String) As String
        Return Globals.ErrorLog.FilePath()
    End Function
    Public Shared Function GetLinkTarget(ByVal name As String) As String
        Return Globals.ErrorLog.FilePath()
    End Function
    Public Shared Function ValueOrDefault(ByVal value As String, ByVal fallback As String) As String
        Return If(value, fallback)
    End Function
    ' The name without its folder.
    Public Shared Function FileTitle(ByVal path As String) As String
        Return IO.Path.GetFileName(path)
    End Function
    Public Shared Function StripExtension(ByVal path As String) As String
        Dim dot = path.LastIndexOf("."c)
        Return If(dot > path.LastIndexOfAny({"/"c, "\"c}), path.Substring(0, dot), path)
    End Function
End Class

Public NotInheritable Class LogWriter
    ' Writes the full log report (system details, statistics and log lines) to the named file beside the log.
    Public Shared Sub WriteLog(ByVal name As String, ByVal append As Boolean, ByVal show As Boolean, ByVal header As String)
        Dim path = FileUtil.GetFilePath(name, "")
        If append Then IO.File.AppendAllText(path, header & Globals.ErrorLog.GetFullText()) Else IO.File.WriteAllText(path, header & Globals.ErrorLog.GetFullText())
        If show Then FileUtil.OpenWithDefaultApp(path)
    End Sub
End Class

' What the report form reads of the program: its title, the report's kind (crash, screenshot), the main window,
' the stored address and counters, the frame count and the log.
Public NotInheritable Class Common
    Public Shared ReadOnly Session As New ReportSession
    Public Shared ReadOnly Property Stats As ReportStatistics
        Get
            Return Globals.Statistics
        End Get
    End Property
    Public Shared ReadOnly Property Prefs As ReportSettings
        Get
            Return Globals.Settings
        End Get
    End Property
    Public Shared ReadOnly Property ErrorLog As ProgramLog
        Get
            Return Globals.ErrorLog
        End Get
    End Property
    Public Shared ReadOnly Property MainForm As Form
        Get
            Return Globals.MainForm
        End Get
    End Property
    Public Shared ReadOnly Property MainWindow As Form
        Get
            Return Globals.MainForm
        End Get
    End Property
    Public Shared ReadOnly Property Settings As ReportSettings
        Get
            Return Globals.Settings
        End Get
    End Property
    Public Shared ReadOnly AppState As New ProgramState
    Public Shared ReadOnly Controller As New SimulationController
    Public Shared ReadOnly Reporter As New ReportInfo
    Public Shared ReadOnly Property Renderer As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.FrameTimer
        Get
            Return N.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG
        End Get
    End Property
    Public Shared ReadOnly Tracker As New PageTracker

    Public Shared Function FormatDate(ByVal time As Date, ByVal withMilliseconds As Boolean) As String
        Return N.KECBEECODLKKHHMMDMIDEKNAOMFGCGKKOABF(time, withMilliseconds)
    End Function
    ' A new mail in the user's mail program.
    Public Shared Sub PrepareManualEmail(ByVal address As String, ByVal subject As String, ByVal body As String)
        OpenEmail(address, subject, body)
    End Sub
    Public Shared Sub Wait(ByVal seconds As Single)
        Globals.Wait(seconds)
    End Sub
    Public Shared Sub OpenEmail(ByVal address As String, ByVal subject As String, ByVal body As String)
        FileUtil.OpenWithDefaultApp("mailto:" & address & "?subject=" & Uri.EscapeDataString(subject) & "&body=" & Uri.EscapeDataString(body))
    End Sub

    Public Class ReportSession
        Public ReadOnly Property Title As String
            Get
                Return Application.ProductName
            End Get
        End Property
        ' A report asked for with a screenshot (the screenshot command's flag).
        Public ReadOnly Property HasScreenshot As Boolean
            Get
                Return N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH IsNot Nothing AndAlso N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.NIJCDIMIFPJILGJABEGGHGIBJHIBOMNLCGGK
            End Get
        End Property
        ' Set while the report follows a crash.
        Public IsCrash As Boolean
    End Class

    Public Class ProgramState
        Public ReadOnly Property AppName As String
            Get
                Return Application.ProductName
            End Get
        End Property
        ' A restart when the program ends (the start's restart flag).
        Public Property RestartRequested As Boolean
            Get
                Return UniverseSandbox.StartHelpers.myini.RESTART
            End Get
            Set(ByVal value As Boolean)
                UniverseSandbox.StartHelpers.myini.RESTART = value
            End Set
        End Property
        ' The system file open now: the program's current file ("" when none was opened).
        Public ReadOnly Property CurrentSystemFile As String
            Get
                Return If(N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH Is Nothing, "", N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.GHCAGODANJHNPJIMBJHBBPPGAEBGMJCFBPPF & "")
            End Get
        End Property
    End Class

    ' Commands to the running simulation: pausing sets the program's pause flag.
    Public Class SimulationController
        Public Sub Execute(ByVal command As Engine.Command, ByVal options As Engine.CommandOption)
            If command = Engine.Command.Pause AndAlso N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH IsNot Nothing Then N.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH.JJDDKKFAPNKOJMAALIEJGHMEIKFKLPFCDFOG = True
        End Sub
    End Class

    Public Class ReportInfo
        Public ReadOnly Property VersionInfo As String
            Get
                Return Global.VersionInfo.GetVersionString(True)
            End Get
        End Property
        Public Sub LogException(ByVal text As String, ByVal ex As Exception)
            Globals.ErrorLog.LogException(text, ex)
        End Sub
    End Class

    ' Page views of the report pages: kept here, nothing is sent anywhere.
    Public Class PageTracker
        Public ReadOnly Pages As New List(Of String)
        Public Sub TrackPageView(ByVal page As String)
            Pages.Add(page)
        End Sub
    End Class
End Class

Namespace Engine
    Public Enum Command : Pause : End Enum
    Public Enum CommandOption : None : End Enum
End Namespace

Public Class BusyIndicator
    Inherits ProgressDialog
    Public Sub New(ByVal form As Form, ByVal delay As Single, ByVal show As Boolean)
        MyBase.New(form, delay, show)
    End Sub
    Public Sub Done()
        CloseDialog()
    End Sub
    Public Sub Abort()
        HideDialog()
    End Sub
End Class

' The start's message window (Dialogs.MessageDialog) as the feedback form asks with it: Ask shows it and returns the
' chosen button's value.
Public NotInheritable Class CustomMessageBox
    Public Enum DialogIcon : Information : Question : Exclamation : End Enum
    Public Class Dialog
        Inherits Dialogs.MessageDialog
        Public Message As String = ""
        Public WriteOnly Property Title As String
            Set(ByVal value As String)
                SetTitle(value)
            End Set
        End Property
        Public WriteOnly Property Icon As DialogIcon
            Set(ByVal value As DialogIcon)
                SetIcon(If(value = DialogIcon.Exclamation, Dialogs.DialogIcon.Warning, If(value = DialogIcon.Question, Dialogs.DialogIcon.Question, Dialogs.DialogIcon.Information)))
            End Set
        End Property
        Public Function Ask() As String
            Show(Message)
            Return GetResult()
        End Function
        ' The window has closed when Ask returns.
        Public Sub Close()
        End Sub
    End Class
End Class
