' Registers or removes a Windows file association under HKEY_CLASSES_ROOT. Callers set the
' properties first, then call CreateType to point the extension key at the Base class key with an
' icon and Open command, or DeleteType to remove both keys.
Imports Microsoft.Win32
Imports System.IO

Public Class FileTypeRegistrar

    Private _FileExtension As String

    Public Property ProperName As String
    Public Property OpenCommand As String
    Public Property ContentType As String
    Public Property FullPath As String

    Public Property FileExtension As String
        Get
            Return _FileExtension
        End Get
        Set(ByVal value As String)
            ' Every dot is removed, so ".ubox" and "ubox" both store "ubox"; CreateType and
            ' DeleteType add one leading dot back.
            _FileExtension = value.Replace(".", "")
        End Set
    End Property

    Public Property IconPath As String
    Public Property IconIndex As Integer
    Public Property Base As String

    Public Sub CreateType()
        Dim filename As String = Path.GetFileNameWithoutExtension(FullPath)
        Dim extension As String
        extension = "." & FileExtension.ToLower()

        Dim key As RegistryKey = Registry.ClassesRoot.CreateSubKey(extension)
        ' False means no error is raised when the value is absent.
        key.DeleteValue("Content Type", False)
        key.SetValue("", Base)
        key.Close()


        Dim BaseKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(Base)
        Dim IconKey As RegistryKey = BaseKey.CreateSubKey("DefaultIcon")
        ' Stored as "path, index", for example "C:\icons\doc.ico, 0".
        IconKey.SetValue("", IconPath & ", " & IconIndex)

        IconKey.Close()
        Dim ShellKey As RegistryKey
        Dim ShellPath As RegistryKey = BaseKey.CreateSubKey("shell")
        ShellKey = ShellPath.CreateSubKey("Open")
        Dim CommandPath As RegistryKey = ShellKey.CreateSubKey("command")
        ' Quoting both the executable path and %1 keeps paths with spaces as single arguments;
        ' Windows replaces %1 with the opened file's path.
        CommandPath.SetValue("", """" & FullPath & """ ""%1""")
        ShellKey.SetValue("", OpenCommand)

        CommandPath.Close()
        ShellKey.Close()
        ShellPath.Close()
        BaseKey.Close()
    End Sub

    Public Sub DeleteType()
        Dim filename As String = Path.GetFileNameWithoutExtension(FullPath)
        Dim extension As String
        extension = "." & FileExtension.ToLower()

        ' DeleteSubKey throws if the extension key is missing or has subkeys.
        Registry.ClassesRoot.DeleteSubKey(extension)
        Registry.ClassesRoot.DeleteSubKeyTree(Base)
    End Sub

End Class
