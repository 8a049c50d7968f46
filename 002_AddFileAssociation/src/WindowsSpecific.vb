Imports Microsoft.Win32
Public Class WindowsSpecific

''' <summary>
''' The key is relative to HKEY_CLASSES_ROOT. It is opened read-only and closed before
''' returning.
''' </summary>
Public Shared Function DoesRootKeyExist(ByVal key As String) As Boolean
    Dim SubKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(key)
    If Not SubKey Is Nothing Then
        SubKey.Close()
        Return True
    End If
    Return False
End Function

''' <summary>
''' Failures opening or reading the key are caught by the inner Try, so they return an empty
''' result with ErrInfo holding the message. "ERROR" comes only from the outer handler.
''' </summary>
Public Shared Function RegValue(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal Key As String, _
       ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String

    'Description: Returns Specified VALUE from Specified REGISTRY KEY
    'Parameters:
    '   Hive - A Microsoft.Win32.RegistryHive constant to determine what portion of the 
    '       Registry the Key resides in.
    '       Examples: Microsoft.Win32.RegistryHive.HKEY_LOCAL_MACHINE , Microsoft.Win32.RegistryHive.HKEY_CURRENT_USER
    '   Key - A path to the REGISTRY KEY for which the Value is requested. 
    '       Example: "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Windows"
    '   ValueName - The name of the VALUE for which the value is requested 
    '       Example: "CSDVersion"
    '   ErrInfo - set to the VALUE of the Exception.Message property if an 
    '       error occurred
    'Returns:
    '   Required VALUE as a string, or else the string "ERROR" if any error was encountered 
    '       (ErrInfo is checked first for error information)
    '       Example: "Service Pack 1"
    'Requirements: .NET w/Microsoft.Win32 imported 
    Try
        Dim rk As RegistryKey
        Dim RegReturn As String = ""

        ' A Hive not listed here leaves rk as Nothing. The OpenSubKey call below then fails
        ' inside the inner Try and is reported through ErrInfo.
        Select Case Hive
            Case RegistryHive.ClassesRoot
                rk = Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                rk = Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                rk = Registry.CurrentUser
            Case RegistryHive.DynData
                rk = Registry.DynData
            Case RegistryHive.LocalMachine
                rk = Registry.LocalMachine
            Case RegistryHive.PerformanceData
                rk = Registry.PerformanceData
            Case RegistryHive.Users
                rk = Registry.Users
        End Select

        Try
            Dim regkey As RegistryKey
            Dim SubKey As String = Key
            regkey = rk.OpenSubKey(SubKey)
            If Not regkey Is Nothing Then
                Try
                    RegReturn = CStr(regkey.GetValue(ValueName))
                Finally
                    regkey.Close()
                End Try
            End If

        Catch ex As Exception
            ErrInfo = ex.Message
        Finally
            ' If the caller passes in a non-empty ErrInfo, it is kept and the "No value found"
            ' message is not set. A missing key or value sets that message.
            If ErrInfo = "" And RegReturn = "" Then
                ErrInfo = "No value found for requested registry key"
            End If
        End Try

        Return RegReturn

    Catch ex As Exception
        Return "ERROR"
    End Try
End Function

End Class
