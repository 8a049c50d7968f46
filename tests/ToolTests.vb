Imports System.IO
Imports Microsoft.Win32

' The tools run as processes that share Mono's registry folder and environment with the program's tests.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shared set-up for the tools' tests: one temporary Mono registry for this test run (Mono reads
' MONO_REGISTRY_PATH once, on the first registry access) and the tools run as separate processes.
Friend Module ToolHarness
    Friend ReadOnly RegistryDir As String = InitRegistry()
    Friend ReadOnly BinDir As String = Path.GetDirectoryName(GetType(ToolHarness).Assembly.Location)

    Private Function InitRegistry() As String
        Dim dir = NewTempDir()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", dir)
        Return dir
    End Function

    Friend Function NewTempDir() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "ustest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ' Runs a tool as a user would; returns True when it ended by itself within the time given.
    Friend Function RunTool(exe As String, arg As String, env As Dictionary(Of String, String), Optional seconds As Integer = 30) As Boolean
        Dim psi As New ProcessStartInfo("mono", """" & exe & """" & If(arg = "", "", " " & arg)) With {.UseShellExecute = False}
        psi.EnvironmentVariables("MONO_REGISTRY_PATH") = RegistryDir
        For Each kv In env
            psi.EnvironmentVariables(kv.Key) = kv.Value
        Next
        Using p = Process.Start(psi)
            If p.WaitForExit(seconds * 1000) Then Return True
            p.Kill()
            Return False
        End Using
    End Function
End Module

Public Class UpdateFixTests
    Private ReadOnly _home As String = NewTempDir()
    Private ReadOnly _config As String = NewTempDir()

    Private Function MakeCaches() As String()
        Dim caches = {Path.Combine(_config, "wyUpdate AU"), Path.Combine(_home, "wc")}
        For Each c In caches
            Directory.CreateDirectory(Path.Combine(c, "sub"))
            File.WriteAllText(Path.Combine(c, "sub", "f.txt"), "x")
        Next
        Return caches
    End Function

    <Fact>
    Public Sub FixButtonDeletesBothCaches()
        Dim caches = MakeCaches()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _config)
        Environment.SetEnvironmentVariable("USERPROFILE", _home)
        Using f As New UpdateFix.Form1()
            f.DeleteUpdateCache()
            ' A cache that is already gone is skipped without failing.
            f.DeleteUpdateCache()
        End Using
        Assert.All(caches, Sub(c) Assert.False(Directory.Exists(c)))
    End Sub

    <Fact>
    Public Sub SilentRunDeletesCachesAndExits()
        Dim caches = MakeCaches()
        Dim env As New Dictionary(Of String, String) From {{"XDG_CONFIG_HOME", _config}, {"USERPROFILE", _home}}
        Assert.True(RunTool(Path.Combine(BinDir, "UpdateFix.exe"), "silent", env))
        Assert.All(caches, Sub(c) Assert.False(Directory.Exists(c)))
    End Sub
End Class

Public Class AddFileAssociationTests
    ' A copy of the installed layout: <app>\tools\AddFileAssociation.exe beside <app>\Universe Sandbox.exe
    ' and <app>\graphics\icon-document.ico.
    Private Function MakeLayout(withExe As Boolean, withIcon As Boolean) As String
        Dim app = NewTempDir()
        Directory.CreateDirectory(Path.Combine(app, "tools"))
        Directory.CreateDirectory(Path.Combine(app, "graphics"))
        File.Copy(Path.Combine(BinDir, "AddFileAssociation.exe"), Path.Combine(app, "tools", "AddFileAssociation.exe"))
        If withExe Then File.WriteAllText(Path.Combine(app, "Universe Sandbox.exe"), "")
        If withIcon Then File.WriteAllText(Path.Combine(app, "graphics", "icon-document.ico"), "")
        Return app
    End Function

    ' Reads a default value from Mono's registry files: this process keeps its own copy of keys it opened, so a
    ' value the tool's process wrote is read where Mono stores it.
    Private Shared Function ClassValue(key As String) As String
        Dim file = Path.Combine(RegistryDir, "ClassesRoot", key.ToLower().Replace("\", "/"), "values.xml")
        If Not IO.File.Exists(file) Then Return Nothing
        Return (From v In XElement.Load(file).Elements("value") Where CStr(v.Attribute("name")) = "" Select v.Value).FirstOrDefault()
    End Function

    Private Shared Sub Forget()
        Registry.ClassesRoot.DeleteSubKeyTree(".ubox", False)
        Registry.ClassesRoot.DeleteSubKeyTree("UniverseSandbox.Document", False)
    End Sub

    <Fact>
    Public Sub SilentRunReplacesAssociationWithExeAndIcon()
        Dim app = MakeLayout(True, True)
        Forget()
        Using k = Registry.ClassesRoot.CreateSubKey(".ubox")
            k.SetValue("", "Other.Program")
            ' Mono writes registry changes on a timer: flush before the tool's process writes the same key.
            k.Flush()
        End Using
        Try
            Assert.True(RunTool(Path.Combine(app, "tools", "AddFileAssociation.exe"), "silent", New Dictionary(Of String, String)))
            Dim exe = Path.Combine(app, "Universe Sandbox.exe")
            Assert.Equal("UniverseSandbox.Document", ClassValue(".ubox"))
            Assert.Equal(Path.Combine(app, "graphics", "icon-document.ico") & ", 0", ClassValue("UniverseSandbox.Document\DefaultIcon"))
            Assert.Equal("""" & exe & """ ""%1""", ClassValue("UniverseSandbox.Document\shell\Open\command"))
            Assert.Equal("Open", ClassValue("UniverseSandbox.Document\shell\Open"))
        Finally
            Forget()
        End Try
    End Sub

    <Fact>
    Public Sub MissingExeOrIconWritesNothing()
        For Each appDir In {MakeLayout(False, True), MakeLayout(True, False)}
            Forget()
            ' A silent run shows no message box naming the missing file: the tool ends by itself.
            Assert.True(RunTool(Path.Combine(appDir, "tools", "AddFileAssociation.exe"), "silent", New Dictionary(Of String, String), 8))
            Assert.Null(Registry.ClassesRoot.OpenSubKey(".ubox"))
        Next
    End Sub

    <Fact>
    Public Sub DeleteTypeRemovesWhatCreateTypeWrote()
        Forget()
        Dim r As New AddFileAssociation.FileTypeRegistrar With {
            .Base = "UniverseSandbox.Document", .FullPath = "/opt/app/Universe Sandbox.exe", .FileExtension = ".ubox",
            .OpenCommand = "Open", .IconPath = "/opt/app/graphics/icon-document.ico", .IconIndex = 0}
        r.CreateType()
        Assert.True(AddFileAssociation.WindowsSpecific.DoesRootKeyExist(".ubox"))
        r.DeleteType()
        Assert.False(AddFileAssociation.WindowsSpecific.DoesRootKeyExist(".ubox"))
        Assert.False(AddFileAssociation.WindowsSpecific.DoesRootKeyExist("UniverseSandbox.Document"))
    End Sub

    <Fact>
    Public Sub RegValueReportsThroughErrInfo()
        Using k = Registry.ClassesRoot.CreateSubKey("UsTest.RegValue")
            k.SetValue("Name", "value")
        End Using
        Try
            Dim err As String = ""
            Assert.Equal("value", AddFileAssociation.WindowsSpecific.RegValue(RegistryHive.ClassesRoot, "UsTest.RegValue", "Name", err))
            Assert.Equal("", err)
            Assert.Equal("", AddFileAssociation.WindowsSpecific.RegValue(RegistryHive.ClassesRoot, "UsTest.Missing", "Name", err))
            Assert.Equal("No value found for requested registry key", err)
            err = "kept"
            AddFileAssociation.WindowsSpecific.RegValue(RegistryHive.ClassesRoot, "UsTest.Missing", "Name", err)
            Assert.Equal("kept", err)
            ' A hive outside the list leaves no key to open: the failure comes back in ErrInfo.
            err = ""
            Assert.Equal("", AddFileAssociation.WindowsSpecific.RegValue(CType(12345, RegistryHive), "UsTest.RegValue", "Name", err))
            Assert.NotEqual("", err)
            Assert.NotEqual("No value found for requested registry key", err)
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree("UsTest.RegValue", False)
        End Try
    End Sub

    <Fact>
    Public Sub FindFileLooksInParentThenBin()
        Dim app = NewTempDir()
        Dim start = Path.Combine(app, "tools")
        Directory.CreateDirectory(Path.Combine(app, "bin"))
        Directory.CreateDirectory(start)
        Dim inParent = Path.Combine(app, "Game.exe"), inBin = Path.Combine(app, "bin", "Game.exe")
        Assert.Equal(inParent, AddFileAssociation.Form1.FindFile("Game.exe", start))
        File.WriteAllText(inBin, "")
        Assert.Equal(inBin, AddFileAssociation.Form1.FindFile("Game.exe", start))
        File.WriteAllText(inParent, "")
        Assert.Equal(inParent, AddFileAssociation.Form1.FindFile("Game.exe", start))
    End Sub
End Class
