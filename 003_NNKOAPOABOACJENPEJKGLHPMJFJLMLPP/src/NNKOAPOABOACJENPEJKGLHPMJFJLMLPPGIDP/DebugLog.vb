' Writes a diagnostic log file and keeps lines in memory until a file writer is open. OpenNewLog,
' called from LogSystemDetails, creates the file fresh, and OpenLog reopens it for appending. Both
' write out the buffered text, and CloseLog sends later lines back to the buffer. Every Print goes
' through DebugPrint, which folds consecutive repeats and stamps each line with the frame count,
' the current time and the time since the previous line before WriteLine emits it. The Log*
' methods build sections framed by MakeTab headers, each gated by a stored flag, and some details
' also accumulate in the renderReport and gpuReport strings.
Imports System.IO

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class DebugLog
    'File writer
    Private writer As StreamWriter
    'Debug line beginning
    Private Const tab As String = "----------------"
    'Is writer open?
    Private isWriting As Boolean
    'Write cache
    Private toWrite As String
    'Render report
    Private renderReport As String = ""
    'GPU report
    Private gpuReport As String = ""
    'Hardware details
    Private hardware As HardwareInfo
    Private numDebugLines As Integer
    Private pintActorCount As Integer = 0
    Private pintFreeRam As Integer = 0
    Private pintUsedRam As Integer
    Enum FilterLevel
        None
        Low
        Normal
        High
    End Enum
    'Function to get log file path
    Public Function LogFilePath() As String
        ' The file name comes from StringEncryption and is resolved inside the application data
        ' folder through FileUtil. OpenNewLog and OpenLog both open this path, and their error
        ' messages show it.
        Return FileUtil.GetAppDataFile(StringEncryption.Decrypt(116596))
    End Function
    'Open write
    Private Sub OpenNewLog()
        'Try to create
        Try
            'Create
            writer = New StreamWriter(LogFilePath())
            'Now writing
            isWriting = True
            'Flush
            If toWrite <> "" Then
                ' Lines logged before the file existed sit in toWrite, so writing them here puts
                ' them at the top of the new file. The empty check avoids a leading blank line,
                ' whereas OpenLog writes the buffer even when it is empty.
                WriteLine(toWrite)
            End If
            'Empty
            toWrite = ""
        Catch
            'Show error
            MsgBox(StringEncryption.Decrypt(116630) & LogFilePath())
        End Try
    End Sub
    'Close write
    Public Sub CloseLog()
        'Close it
        writer.Close()
        'No longer writing
        isWriting = False
    End Sub
    'Open write
    Public Sub OpenLog()
        'Try to create
        Try
            'Check
            If Not isWriting Then
                'Create
                writer = New StreamWriter(LogFilePath(), True)
                'Now writing
                isWriting = True
                'Flush
                WriteLine(toWrite)
                'Empty
                toWrite = ""
            End If
        Catch ex As Exception
            'Show error
            MsgBox(StringEncryption.Decrypt(116696) & LogFilePath())
        End Try
    End Sub
    'Write a debug line
    Public Function WriteLine(ByVal Text As String) As Boolean
        'Make sure we're writing
        If isWriting Then
            ' Flushing after every line keeps the file complete if the process stops abruptly, at
            ' the cost of one disk write per line. When no writer is open, the Else branch appends
            ' to toWrite: the first line is stored bare and later ones are joined with a
            ' separator. That path reaches no Return, so the caller gets False, just as for a
            ' failed write.
            Try
                'Write
                writer.WriteLine(Text)
                'Flush
                writer.Flush()
                'Success!
                Return True
            Catch ex As Exception
                'Failed, not sure what to do
                Return False
            End Try
        Else
            'Nothing to write?
            If toWrite = "" Then
                'Start
                toWrite &= Text
            Else
                'Add
                toWrite = toWrite & StringEncryption.Decrypt(116766) & Text
            End If
        End If
    End Function
    'Log exception
    Public Sub LogError(ByVal message As String, Optional ByVal x As Exception = Nothing)
        'If we're not doing debug
        If StringEncryption.DecryptBoolean(1576) Then Return
        'Set flag
        Globals.AppState.ErrorLogged = True
        'Check
        If x Is Nothing Then
            'Write
            Print(StringEncryption.Decrypt(116774) & message)
        Else
            'Write
            Print(StringEncryption.Decrypt(116792) & message & StringEncryption.Decrypt(116810) & x.Message & StringEncryption.Decrypt(116820) & x.StackTrace)
        End If
    End Sub
    'Write space
    Public Sub WriteSpace()
        'Write empty line
        WriteLine("")
    End Sub
    'Debug print
    Public Sub DebugPrint(ByVal Text As String)
        'Skip?
        If StringEncryption.DecryptBoolean(1580) Then Return
        'Last
        Static LastMsg As String = ""
        ' These Static locals keep their values between calls on the same instance: the last text
        ' seen, how many identical texts followed it, and the time the last line was written.
        Static LastMsgCount As Integer = 0
        Static LastMsgpf As Double = 0
        'Repeated?
        Dim Rep As Boolean = False
        ' An identical text only bumps the counter and writes nothing. For example,
        ' "A","A","A","B" writes "A", counts 2, and when "B" arrives writes a summary carrying 2
        ' and "A", then "B".
        If Text = LastMsg Then
            LastMsgCount += 1
        Else
            If LastMsgCount <> 0 Then
                Dim Count_ As Integer = LastMsgCount
                ' The counter is reset before Print is called because Print re-enters DebugPrint.
                ' The summary text differs from LastMsg, so the nested call writes it, and with
                ' the count already 0 it cannot recurse again.
                LastMsgCount = 0
                Print(StringEncryption.Decrypt(116830) & Count_ & StringEncryption.Decrypt(116876) & LastMsg)
            End If
            ' LastMsg is set after the summary because the nested call has just replaced it with
            ' the summary text.
            LastMsg = Text
            'Time since
            Dim Ft As String = Globals.FormatTime(Globals.Timing.GetTime()).PadLeft(10)
            ' The elapsed time is measured from the previous written line, not from the previous
            ' call. Suppressed repeats do not move LastMsgpf.
            Dim So As Double = Globals.Timing.GetTime() - LastMsgpf
            Dim Sf As String = So.ToString(StringEncryption.Decrypt(116890)).PadLeft(10) & StringEncryption.Decrypt(116902)
            Dim Total As String
            ' Lines starting with this prefix are also appended to gpuReport, so that report
            ' collects them along with the system paths.
            If Text.StartsWith(StringEncryption.Decrypt(116910)) Then
                Total = CStr(Globals.Timing.FrameCount).PadLeft(6) & StringEncryption.Decrypt(116926) & Ft & StringEncryption.Decrypt(116936) & Sf & StringEncryption.Decrypt(116946) & Text
                gpuReport &= StringEncryption.Decrypt(116956) & Total
            Else
                Total = CStr(Globals.Timing.FrameCount).PadLeft(6) & StringEncryption.Decrypt(116964) & Ft & StringEncryption.Decrypt(116974) & Sf & StringEncryption.Decrypt(116984) & Text
            End If
            ' WriteLine decides whether the line reaches the file now or waits in toWrite.
            WriteLine(Total)
            'For perfomance
            LastMsgpf = Globals.Timing.GetTime()
        End If
    End Sub
    'Log the texture filter level
    Public Sub LogFilterLevel(ByVal level As FilterLevel, ByRef resolution As String)
        'Which level?
        Dim levelName As String
        ' There is no Case Else. A value outside the four members leaves levelName as Nothing,
        ' which concatenates as an empty string.
        Select Case level
            Case FilterLevel.None
                levelName = StringEncryption.Decrypt(116994)
            Case FilterLevel.Normal
                levelName = StringEncryption.Decrypt(117008)
            Case FilterLevel.Low
                levelName = StringEncryption.Decrypt(117022)
            Case FilterLevel.High
                levelName = StringEncryption.Decrypt(117036)
        End Select
        'Note which
        DebugPrint(StringEncryption.Decrypt(117050) & levelName & StringEncryption.Decrypt(117072) & resolution)
    End Sub
    'Write line
    Public Sub Print(ByRef Text As String)
        ' Because Print routes through DebugPrint, its output obeys the skip flag there and the
        ' repeat folding.
        DebugPrint(StringEncryption.Decrypt(117082) & Text)
    End Sub
    'Write line, integer
    Public Sub PrintValue(ByRef Text As String, ByRef value As Integer, Optional ByRef digits As Integer = 1)
        ' The integer overload passes 0 decimals, so only the digit count shapes the format handed
        ' to VB's Format.
        Dim format_str As String = NumberFormat.Build(digits, 0)
        Print(Text & StringEncryption.Decrypt(117104) & Format(value, format_str))
    End Sub
    'Write line, float
    Public Sub PrintValue(ByRef Text As String, ByRef value As Single, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        Dim format_str As String = NumberFormat.Build(digits, decimals)
        Print(Text & StringEncryption.Decrypt(117118) & Format(value, format_str))
    End Sub
    'Write line, double
    Public Sub PrintValue(ByRef Text As String, ByRef value As Double, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        Dim format_str As String = NumberFormat.Build(digits, decimals)
        Print(Text & StringEncryption.Decrypt(117132) & Format(value, format_str))
    End Sub
    'Write line, vector
    Public Sub PrintValue(ByRef Text As String, ByRef value As Geometry.Vector3D, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        ' This overload prints only when its flag is True, while the TV_3DVECTOR overload below
        ' prints only when its flag is False.
        If Not StringEncryption.DecryptBoolean(1584) Then Exit Sub
        Dim format_str As String = NumberFormat.Build(digits, decimals)
        Print(Text & StringEncryption.Decrypt(117146) & Format(value.X, format_str) & StringEncryption.Decrypt(117160) & Format(value.Y, format_str) & StringEncryption.Decrypt(117166) & Format(value.Z, format_str))
    End Sub
    'Write line, TV3
    Public Sub PrintValue(ByRef Text As String, ByRef value As MTV3D65.TV_3DVECTOR, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        If StringEncryption.DecryptBoolean(1588) Then Exit Sub
        Dim format_str As String = NumberFormat.Build(digits, decimals)
        Print(Text & StringEncryption.Decrypt(117172) & Format(value.x, format_str) & StringEncryption.Decrypt(117186) & Format(value.y, format_str) & StringEncryption.Decrypt(117192) & Format(value.z, format_str))
    End Sub
    'Write line, coordinate
    Public Sub PrintValue(ByRef Text As String, ByRef x As Single, ByRef y As Single, Optional ByRef decimals As Integer = 1, Optional ByRef digits As Integer = 1)
        ' The two coordinates share one format built from digits and decimals and are joined by a
        ' separator.
        Dim format_str As String = NumberFormat.Build(digits, decimals)
        Print(Text & StringEncryption.Decrypt(117198) & Format(x, format_str) & StringEncryption.Decrypt(117212) & Format(y, format_str))
    End Sub
    'Log PC details
    Public Sub LogSystemDetails()
        Dim texHeight As Integer, texWidth As Integer
        ' When the flag is True, nothing runs: no hardware object is created, no report text is
        ' added and no log file is opened.
        If StringEncryption.DecryptBoolean(1592) Then Exit Sub
        'Create hardware details if needed
        If hardware Is Nothing Then hardware = New HardwareInfo
        'Create a report
        renderReport &= StringEncryption.Decrypt(117218)
        ' renderReport gathers version, scene counts, license seats and OS details as one string,
        ' apart from the log lines.
        renderReport &= StringEncryption.Decrypt(117230)
        renderReport &= VersionInfo.Describe(False)
        renderReport &= StringEncryption.Decrypt(117248) & Globals.World.Bodies.Count() & StringEncryption.Decrypt(117256) & Globals.FormatAmount(Globals.World.Trails.Count(), 0) & StringEncryption.Decrypt(117276) & Globals.FormatAmount(Globals.License.Seats, 0)
        'OS details
        renderReport &= StringEncryption.Decrypt(117286) & Globals.GetWindowsName() & StringEncryption.Decrypt(117294) & Environment.OSVersion.VersionString
        renderReport &= StringEncryption.Decrypt(117304) & Globals.AppState.VersionText
        ' gpuReport receives the startup and user folders here. It also collects the prefixed
        ' DebugPrint lines.
        gpuReport &= StringEncryption.Decrypt(117312) & Application.StartupPath
        gpuReport &= StringEncryption.Decrypt(117332) & FileUtil.GetUserFolder("")
        gpuReport &= StringEncryption.Decrypt(117340)
        ' The log file is opened only at this point and replaces any earlier file. Everything
        ' buffered so far is written first, then the lines below follow.
        OpenNewLog()
        Print(StringEncryption.Decrypt(117358))
        Print(Globals.AppState.ProductTitle & StringEncryption.Decrypt(117450))
        Print(StringEncryption.Decrypt(117478))
        Print(StringEncryption.Decrypt(117570) & VersionInfo.Describe(False))
        Print(StringEncryption.Decrypt(117622) & Application.StartupPath)
        Print(StringEncryption.Decrypt(117674) & FileUtil.GetUserFolder(""))
        Print(StringEncryption.Decrypt(117726) & Globals.GetWindowsName() & StringEncryption.Decrypt(117778) & Environment.OSVersion.VersionString)
        Print(StringEncryption.Decrypt(117788) & RuntimeInfo.GetFrameworkVersion())
        Print(StringEncryption.Decrypt(117840) & RuntimeInfo.GetClrVersion())
        Print(StringEncryption.Decrypt(117892) & Globals.AppState.VersionText)
        Print(MakeTab(StringEncryption.Decrypt(117944)))
        ' Device queries sit in one Try, so the first failure skips the remaining device lines and
        ' is reported through Globals.Simulation.LogError.
        Try
            Print(StringEncryption.Decrypt(117970) & Screen.PrimaryScreen.Bounds.Width & StringEncryption.Decrypt(118022) & Screen.PrimaryScreen.Bounds.Height & StringEncryption.Decrypt(118032) & Globals.DeviceInfo.GetCurrentDisplayMode().Format & StringEncryption.Decrypt(118042) & Screen.PrimaryScreen.WorkingArea.Width & StringEncryption.Decrypt(118060) & Screen.PrimaryScreen.WorkingArea.Height)
            Print(StringEncryption.Decrypt(118070) & Globals.DeviceInfo.GetAdapterName() & StringEncryption.Decrypt(118122) & Globals.DeviceInfo.GetDriverName())
            ' The two sizes come back through ByRef arguments and print as 0 if the call leaves
            ' them unset.
            Globals.DeviceInfo.GetMaxTextureSize(texWidth, texHeight)
            Print(StringEncryption.Decrypt(118132) & texWidth.ToString() & StringEncryption.Decrypt(118188) & texHeight.ToString())
            Print(StringEncryption.Decrypt(118202) & Globals.DeviceInfo.IsVertexShaderSupported() & StringEncryption.Decrypt(118254) & Globals.DeviceInfo.IsPixelShaderSupported())
            Print(StringEncryption.Decrypt(118264) & Globals.DeviceInfo.GetMaxVertexShaderVersion() & StringEncryption.Decrypt(118322) & Globals.DeviceInfo.GetMaxPixelShaderVersion())
            Print(StringEncryption.Decrypt(118338) & Globals.DeviceInfo.IsAntialiasingSupported(MTV3D65.CONST_TV_MULTISAMPLE_TYPE.TV_MULTISAMPLE_2_SAMPLES) & StringEncryption.Decrypt(118366) & Globals.DeviceInfo.IsBumpmappingSupported() & StringEncryption.Decrypt(118390) & Globals.DeviceInfo.IsDoubleSidedStencilSupported() & StringEncryption.Decrypt(118422) & Globals.DeviceInfo.IsReflectionSupported() & StringEncryption.Decrypt(118458) & Globals.DeviceInfo.IsStencilShadowsSupported())
        Catch ex As Exception
            Globals.Simulation.LogError(StringEncryption.Decrypt(118490), ex)
        End Try
        'Screens
        If Screen.AllScreens.Length > 1 Then
            Print(MakeTab(StringEncryption.Decrypt(118544)))
            ' The screens section appears only when more than one display is attached, listing
            ' each one.
            For Each display As Screen In Screen.AllScreens
                ' Each screen's text is cut at the first occurrence of a marker string, keeping
                ' only what precedes it.
                Print(StringEncryption.Decrypt(118582) & display.ToString().Substring(0, display.ToString().IndexOf(StringEncryption.Decrypt(118634))))
            Next
        End If
        Print(MakeTab(""))
        ' The hardware object created at the top supplies this block of machine details.
        Print(StringEncryption.Decrypt(118660) & hardware.GetManufacturer())
        Print(StringEncryption.Decrypt(118692) & hardware.GetSystemType())
        Print(StringEncryption.Decrypt(118724) & hardware.Model)
        Print(StringEncryption.Decrypt(118756) & hardware.GetProcessor())
        Print(StringEncryption.Decrypt(118788) & hardware.GetProcessorSpeed())
        Print(StringEncryption.Decrypt(118820) & hardware.GetVideoCard())
        Print(StringEncryption.Decrypt(118852) & Globals.FormatBytes(CLng(hardware.GetTotalMemory())))
        Print(StringEncryption.Decrypt(118884) & Globals.FormatDate(Now, True))
        Print(MakeTab(""))
    End Sub
    'Log renderer details
    Public Sub LogRenderer()
        ' Nothing is logged unless the flag is True and an engine exists.
        If StringEncryption.DecryptBoolean(1596) AndAlso Globals.Engine IsNot Nothing Then
            ' The viewport and texture memory queries have separate Try blocks, so a failure in
            ' one still lets the other print.
            Try
                Print(MakeTab(StringEncryption.Decrypt(118916)))
                Print(StringEncryption.Decrypt(118954) & Globals.Viewport.GetWidth() & StringEncryption.Decrypt(119010) & Globals.Viewport.GetHeight())
            Catch ex As Exception
                LogError(StringEncryption.Decrypt(119020), ex)
            End Try
            ' Texture memory is reported only when a texture factory exists.
            If Globals.TextureFactory IsNot Nothing Then
                Try
                    Print(StringEncryption.Decrypt(119054) & Globals.FormatBytes(Globals.TextureFactory.GetFreeTextureMemory()))
                    Print(StringEncryption.Decrypt(119110) & Globals.FormatBytes(Globals.TextureFactory.GetUsedTextureMemory()))
                Catch ex As Exception
                    LogError(StringEncryption.Decrypt(119166), ex)
                End Try
            End If
            Print(MakeTab(""))
        End If
    End Sub
    'Make tab
    Public Function MakeTab(ByVal title As String) As String
        ' A title is wrapped in the decoded text. With no title, a fixed start string is used.
        If title <> "" Then
            MakeTab = StringEncryption.Decrypt(119210) & title & StringEncryption.Decrypt(119220)
        Else
            MakeTab = StringEncryption.Decrypt(119230)
        End If
        ' Padding is appended once for each i from the current length to 30. A 20-character start
        ' runs 11 times, and a start longer than 30 gets none.
        For i As Integer = MakeTab.Length To 30
            MakeTab &= StringEncryption.Decrypt(119270)
        Next
    End Function
    'Log scene contents
    Public Sub LogScene()
        ' The whole scene section depends on this flag being True.
        If Not StringEncryption.DecryptBoolean(1600) Then Exit Sub
        Print(MakeTab(StringEncryption.Decrypt(119276)))
        Print(StringEncryption.Decrypt(119296) & Globals.World.Bodies.Count())
        Print(StringEncryption.Decrypt(119336) & Globals.FormatAmount(Globals.World.Trails.Count(), 0))
        Print(StringEncryption.Decrypt(119376) & Globals.FormatAmount(Globals.License.Seats, 0))
        Print(StringEncryption.Decrypt(119416) & Globals.Scene.Cameras.Count())
        Print(StringEncryption.Decrypt(119456) & Globals.World.Groups.Count())
        Print(StringEncryption.Decrypt(119496) & Globals.World.Collisions.Count() & StringEncryption.Decrypt(119536) & Globals.Scene.Lights.Count())
        Print(StringEncryption.Decrypt(119542) & Globals.World.Fragments.Count() & StringEncryption.Decrypt(119582) & Globals.World.Particles.Count())
        Print(StringEncryption.Decrypt(119588) & Globals.World.Effects.Count())
        Print(StringEncryption.Decrypt(119628) & Globals.World.Labels.Count())
        Print(StringEncryption.Decrypt(119668) & Globals.Scene.Meshes.Count())
        ' License holder, edition and expiry appear only when the license is the program's own.
        ' Otherwise a single fixed line is written.
        If Globals.License.OwnLicense Then
            Print(StringEncryption.Decrypt(119708) & Globals.License.Holder & StringEncryption.Decrypt(119748) & Globals.License.Edition & StringEncryption.Decrypt(119758) & Globals.License.Expiry)
        Else
            Print(StringEncryption.Decrypt(119768))
        End If
        Print(MakeTab(""))
        Print(StringEncryption.Decrypt(119806) & Globals.Scene.ActiveObjects.Count())
        Print(StringEncryption.Decrypt(119854) & Globals.Scene.HiddenObjects.Count())
        Print(MakeTab(""))
        ' LogRenderer runs last, so its section follows the scene counts when its own conditions
        ' hold.
        LogRenderer()
    End Sub
    'Log scripting file locations
    Public Sub LogScripting()
        ' Scripting details are logged only when this flag is True.
        If Not StringEncryption.DecryptBoolean(1604) Then Exit Sub
        Print(MakeTab(StringEncryption.Decrypt(119902)))
        Print(StringEncryption.Decrypt(119916) & Globals.AppState.ScriptFolder)
        ' The three folder paths are read at indices 1, 2 and 3 of Folders.
        Print(StringEncryption.Decrypt(119952) & Globals.Options.Scripting.Folders(1).Path & StringEncryption.Decrypt(119988) & Globals.Options.Scripting.Folders(2).Path & StringEncryption.Decrypt(119998) & Globals.Options.Scripting.Folders(3).Path)
        ' The system count is formatted with a stored format string before printing.
        Print(StringEncryption.Decrypt(120008) & Globals.Simulation.CountSystems().ToString(StringEncryption.Decrypt(120044)))
        Print(StringEncryption.Decrypt(120054) & Globals.FormatAmount(Globals.Timing.ScriptRunTime(), 0))
        Print(StringEncryption.Decrypt(120090) & Globals.FormatAmount(Globals.Timing.ScriptTotalTime(), 0))
        Print(MakeTab(""))
    End Sub
End Class
End Namespace
