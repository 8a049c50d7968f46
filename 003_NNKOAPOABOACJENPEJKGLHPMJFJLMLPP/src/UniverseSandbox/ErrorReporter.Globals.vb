' The readable globals the report and licence forms name (Globals.*, SettingsFile, VersionInfo, ScreenCapture and
' the stored settings), written from their callers on the program's own objects.
Imports N = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

Partial Public NotInheritable Class Globals
    Public Shared ReadOnly Settings As New ReportSettings
    Public Shared ReadOnly Statistics As New ReportStatistics
    Public Shared ReadOnly AppInfo As New ProductInfo
    Public Shared ReadOnly Info As ProductInfo = AppInfo
    ' The program has one log (ALGGCM…, the dev console's file): errors, simulation lines and notices go there.
    Public Shared ReadOnly ErrorLog As New ProgramLog
    Public Shared ReadOnly SimulationLog As ProgramLog = ErrorLog
    Public Shared ReadOnly Log As ProgramLog = ErrorLog
    ' The licence manager (DFBAMF….DMJHBP…).
    Public Shared ReadOnly Property License As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.LockManager
        Get
            Return N.DMJHBPBOCLIPMNFDCIHCKLDLBMHPALMKDFPC
        End Get
    End Property
    Public Shared ReadOnly Property MainForm As Form
        Get
            Return N.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF
        End Get
    End Property

    Public Shared Sub Wait(ByVal seconds As Single)
        N.ADIEJAELKGGNOJNFEJOICPHHIEJDPADAKCNL(seconds)
    End Sub
    Public Shared Function IsValidEmail(ByVal email As String) As Boolean
        Return N.IsValidEmail(email)
    End Function

    Public Class ProductInfo
        Public ReadOnly Property ProductName As String
            Get
                Return Application.ProductName
            End Get
        End Property
    End Class
End Class

' A stored value by name, kept with the program's other stored values (StoredSetting) until SettingsFile.Save.
Public Class StringSetting
    Private ReadOnly store As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.StoredSetting
    Private ReadOnly fallback As String
    Public Sub New(ByVal name As String, Optional ByVal defaultValue As String = "")
        store = New NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.StoredSetting(name)
        fallback = defaultValue
    End Sub
    Public Function GetValue() As String
        Dim v = store.GNIOHOMHBCPHEGPGCLDOLFGOAONEAGHIGJCM()
        Return If(v Is Nothing, fallback, CStr(v))
    End Function
    Public Sub SetValue(ByVal value As String)
        store.NFDANLLNCOMBNMFMBGKCBFPBCEMHCEFMDBCO(value)
    End Sub
    Public Property Value As String
        Get
            Return GetValue()
        End Get
        Set(ByVal v As String)
            SetValue(v)
        End Set
    End Property
End Class

Public Class IntegerSetting
    Private ReadOnly text As StringSetting
    Public Sub New(ByVal name As String)
        text = New StringSetting(name, "0")
    End Sub
    Public Function GetValue() As Integer
        Dim v As Integer
        Integer.TryParse(text.GetValue(), v)
        Return v
    End Function
    Public Sub SetValue(ByVal value As Integer)
        text.SetValue(CStr(value))
    End Sub
    Public Property Value As Integer
        Get
            Return GetValue()
        End Get
        Set(ByVal v As Integer)
            SetValue(v)
        End Set
    End Property
End Class

Public Class ReportSettings
    Public ReadOnly UserEmail As New StringSetting("UserEmail")
    ' Where reports are posted: a report service on this machine (no outside server is called).
    Public ReadOnly ReportAddress As New StringSetting("ReportAddress", "http://localhost:8642/report")
    Public ReadOnly SafeMode As New BooleanSetting("SafeMode")
    Public ReadOnly AutoLoadSystemName As New StringSetting("AutoLoadSystemName")
    ' The system the start opens again after a restart (the start's recovery file).
    Public ReadOnly AutoLoadSystemFile As New RecoveryFileSetting
    Public Class RecoveryFileSetting
        Public Property Value As String
            Get
                Return Universe_Sandbox.S.CrashRecoveryFile.GetValue()
            End Get
            Set(ByVal v As String)
                Universe_Sandbox.S.CrashRecoveryFile.SetValue(v)
            End Set
        End Property
    End Class
End Class

Public Class BooleanSetting
    Private ReadOnly text As StringSetting
    Public Sub New(ByVal name As String)
        text = New StringSetting(name, "False")
    End Sub
    Public Property Value As Boolean
        Get
            Return text.GetValue() = "True"
        End Get
        Set(ByVal v As Boolean)
            text.SetValue(CStr(v))
        End Set
    End Property
End Class

' How many reports and prompts there were, kept between runs.
Public Class ReportStatistics
    Public ReadOnly BugReportsSent As New IntegerSetting("BugReportsSent")
    Public ReadOnly FeedbackSent As New IntegerSetting("FeedbackSent")
    Public ReadOnly CrashReportsSent As New IntegerSetting("CrashReportsSent")
    ' How often the report forms asked for an address or for feedback.
    Public ReadOnly BugReportCount As New IntegerSetting("BugReportCount")
    Public ReadOnly EmailPromptCount As New IntegerSetting("EmailPromptCount")
    Public ReadOnly FeedbackPromptCount As New IntegerSetting("FeedbackPromptCount")
End Class

Public NotInheritable Class SettingsFile
    Public Shared Sub Save()
        NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.StoredSetting.Save()
    End Sub
End Class

Public NotInheritable Class VersionInfo
    ' The program's version; with the build, the date of the running executable follows it.
    Public Shared Function GetVersionString(ByVal withBuild As Boolean) As String
        Dim v = Application.ProductVersion
        If withBuild Then v &= " (" & N.GetFileCreationTime().ToString("yyyy-MM-dd") & ")"
        Return v
    End Function
End Class

Public NotInheritable Class ScreenCapture
    ' Saves the engine's current frame under the name in the program's temporary folder and returns its path.
    Public Shared Function SaveScreenshot(ByVal name As String) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileName(name))
        N.IHOJHCMPGACPJIJOMMHMGNPMDPONDJBLBDJP.Screenshot(path, MTV3D65.CONST_TV_IMAGEFORMAT.TV_IMAGE_PNG)
        Return path
    End Function
End Class

' The program's log file (DFBAMF….JKCMOB…) under the names the report code uses.
Public Class ProgramLog
    Private ReadOnly Property Log As NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        Get
            Return N.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC
        End Get
    End Property
    ' System details, statistics, licence state and the log history.
    Public Function GetFullText() As String
        Return Log.IEOGICFEEICNNHLLKGHCALLBEAAHICCLJHIC()
    End Function
    Public Function GetSummary() As String
        Return Log.OLLJKNJNLFDCOODKNGBNEJOHLHIKHMBJPDCM()
    End Function
    Public Sub LogException(ByVal text As String, ByVal ex As Exception)
        Log.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(text, ex)
    End Sub
    Public Sub LogError(ByVal text As String, ByVal ex As Exception)
        Log.LHCFDOMEKBLGPKNLPFFGNHKNFMDDPDMCJKCA(text, ex)
    End Sub
    Public Sub WriteLine(ByVal text As String, ByVal fileOnly As Boolean)
        Log.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text, fileOnly)
    End Sub
    Public Sub Add(ByVal text As String, ByVal fileOnly As Boolean)
        Log.ILPCNFHBAFDDIADLGCACOBADOHDDPHOCJEKC(text, fileOnly)
    End Sub
    ' Opens the file again (if closed) so everything logged so far is in it.
    Public Sub Save()
        Log.CECEPJMLPFCBDNMAFBHKNKEDCFMLMGLINAOI()
    End Sub
    Public Function FilePath() As String
        Return Log.HEOLLFPCPBEIJDIMGBOIGHOABBAOIKPNBDCL()
    End Function
    Public Sub Close()
        Log.BHFNIEPGIGOLEBCNLCIJABLOKLALNKMMLJNA()
    End Sub
End Class
