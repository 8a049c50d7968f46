Imports System.Runtime.InteropServices

Namespace ShellLinks
''' <summary>
''' Wraps a COM shell link object; Dispose must be called to release it.
''' </summary>
Public Class ShellShortcut
    Implements IDisposable
    ''' <summary>
    ''' Buffer size for the Arguments and Description getters; this capacity is passed to COM as the
    ''' most characters it may write.
    ''' </summary>
    Const InfoTipSize As Int32 = 1024 '0x400
    ''' <summary>
    ''' Buffer size for the path-type getters: WorkingDirectory, Target and the icon location.
    ''' </summary>
    Const MaxPath As Int32 = 260 'MAX_PATH

    Private Class UnmanagedMethods
        <DllImport("shell32.dll", EntryPoint:="ExtractIcon", CharSet:=CharSet.Auto)>
        Public Shared Function ExtractIcon(ByVal hInst As IntPtr, ByVal fileName As String, ByVal iconIndex As Integer) As IntPtr
        End Function
        <DllImport("user32.dll", EntryPoint:="DestroyIcon")>
        Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function
    End Class

#Region "Window State enumeration"

    ''' <summary>
    ''' Show-command values stored in the link. DisplayMode translates between these and
    ''' ProcessWindowStyle.
    ''' </summary>
    Const SwShowNormal As Integer = 1
    Const SwShowMinimized As Integer = 2
    Const SwShowMaximized As Integer = 3
    Const SwShowMinNoActive As Integer = 7

#End Region ' Window State enumeration

#Region "Variables"

    Private shellLinkObject As IShellLinkW
    ''' <summary>
    ''' The file that Save writes to, fixed by the constructor.
    ''' </summary>
    Dim linkPath As String
#End Region ' Variables

#Region "Constructor"

    ''' <summary>
    ''' Creates the link object from a CLSID. If filePath exists, its contents are loaded; otherwise
    ''' the object starts blank, and Save creates the file at filePath.
    ''' </summary>
    Public Sub New(ByVal filePath As String)
        shellLinkObject = DirectCast(
                                             Activator.CreateInstance(
                                                    Type.GetTypeFromCLSID(
                                                   New Guid("{745057C9-D2BB-4CE9-D8FF-6FC5EDC2F166}"))),
                                             IShellLinkW)
        linkPath = filePath
        If IO.File.Exists(filePath) Then
            Dim persistFile As IPersistFile = DirectCast(shellLinkObject, IPersistFile)
            persistFile.Load(filePath, 0)
        End If
    End Sub

#End Region ' Constructor

#Region "Properties"

    Public Property Arguments() As String
        Get
            Dim stringBuilder As New Text.StringBuilder(InfoTipSize)
            shellLinkObject.GetArguments(stringBuilder, stringBuilder.Capacity)
            Return stringBuilder.ToString()
        End Get
        Set(ByVal value As String)
            shellLinkObject.SetArguments(value)
        End Set
    End Property

    Public Property Description() As String
        Get
            Dim stringBuilder As New Text.StringBuilder(InfoTipSize)
            shellLinkObject.GetDescription(stringBuilder, stringBuilder.Capacity)
            Return stringBuilder.ToString()
        End Get
        Set(ByVal value As String)
            shellLinkObject.SetDescription(value)
        End Set
    End Property

    Public Property WorkingDirectory() As String
        Get
            Dim stringBuilder As New Text.StringBuilder(MaxPath)
            shellLinkObject.GetWorkingDirectory(stringBuilder, stringBuilder.Capacity)
            Return stringBuilder.ToString()
        End Get
        Set(ByVal value As String)
            shellLinkObject.SetWorkingDirectory(value)
        End Set
    End Property

    Public Property Target() As String
        Get
            Dim stringBuilder As New Text.StringBuilder(MaxPath)
            Dim findData As Win32FindDataW
            ' findData receives details about the target, but only the path text is returned. The
            ' UncPriority flag is passed through to GetPath.
            shellLinkObject.GetPath(stringBuilder, stringBuilder.Capacity, findData, ShellLinkGetPathFlags.UncPriority)
            Return stringBuilder.ToString()
        End Get
        Set(ByVal value As String)
            shellLinkObject.SetPath(value)
        End Set
    End Property

    Public Property IconPath() As String
        Get
            Dim index As Integer
            Dim stringBuilder As New Text.StringBuilder(MaxPath)
            shellLinkObject.GetIconLocation(stringBuilder, stringBuilder.Capacity, index)
            Return stringBuilder.ToString()
        End Get
        Set(ByVal value As String)
            ' Reads the current IconIndex, so changing only the path keeps the stored index.
            shellLinkObject.SetIconLocation(value, IconIndex)
        End Set
    End Property

    Public Property IconIndex() As Integer
        Get
            Dim index As Integer
            Dim stringBuilder As New Text.StringBuilder(MaxPath)
            shellLinkObject.GetIconLocation(stringBuilder, stringBuilder.Capacity, index)
            Return index
        End Get
        Set(ByVal value As Integer)
            ' Reads the current IconPath, so changing only the index keeps the stored path.
            shellLinkObject.SetIconLocation(IconPath, value)
        End Set
    End Property

    ''' <summary>
    ''' Get the icon associated with the shortcut
    ''' </summary>
    Public ReadOnly Property Icon() As System.Drawing.Icon
        Get
            Dim index As Integer
            Dim stringBuilder As New Text.StringBuilder(MaxPath)
            shellLinkObject.GetIconLocation(stringBuilder, stringBuilder.Capacity, index)

            ' The handle of this class's module is passed as hInst for ExtractIcon.
            Dim moduleHandle As IntPtr = Marshal.GetHINSTANCE(Me.[GetType]().Module)
            Dim iconHandle As IntPtr = UnmanagedMethods.ExtractIcon(moduleHandle, stringBuilder.ToString(), index)

            ' A zero handle means no icon could be extracted from the stored location, so no Icon
            ' is returned.
            If iconHandle.ToInt32() = 0 Then
                Return Nothing
            End If
            Dim tempIcon As System.Drawing.Icon = System.Drawing.Icon.FromHandle(iconHandle)
            ' The clone is independent of the native handle, so the temporary icon can be disposed
            ' and the handle destroyed here without invalidating the icon returned to the caller.
            Dim managedIcon As System.Drawing.Icon = CType(tempIcon.Clone, System.Drawing.Icon)
            tempIcon.Dispose()
            UnmanagedMethods.DestroyIcon(iconHandle)
            Return managedIcon
        End Get
    End Property

    ''' <summary>
    ''' Get/Set the window's show state
    ''' </summary>

    Public Property DisplayMode() As ProcessWindowStyle
        Get
            Dim returnVal As Integer
            shellLinkObject.GetShowCmd(returnVal)
            ' Values 2 and 7 both read as Minimized and 3 as Maximized; every other value,
            ' including 1, reads as Normal.
            Select Case returnVal
                Case SwShowMinimized,
                     SwShowMinNoActive
                    Return ProcessWindowStyle.Minimized
                Case SwShowMaximized
                    Return ProcessWindowStyle.Maximized
                Case Else
                    Return ProcessWindowStyle.Normal
            End Select
        End Get

        Set(ByVal value As ProcessWindowStyle)
            Dim showWindowValue As Integer
            Select Case value
                Case ProcessWindowStyle.Normal
                    showWindowValue = SwShowNormal
                    Exit Select
                Case ProcessWindowStyle.Minimized
                    ' Minimized is written as 7 rather than 2, so reading it back still gives
                    ' Minimized.
                    showWindowValue = SwShowMinNoActive
                    Exit Select
                Case ProcessWindowStyle.Maximized
                    showWindowValue = SwShowMaximized
                    Exit Select
                Case Else
                    ' Any other style, such as Hidden, has no show command here and is rejected.
                    Throw New ArgumentException("Invalid WindowStyle")
            End Select
            shellLinkObject.SetShowCmd(showWindowValue)
        End Set
    End Property
#Region "HotKey"
    Public Property HotKey() As System.Windows.Forms.Keys
        Get
            Dim hotKeyValue As Short
            shellLinkObject.GetHotkey(hotKeyValue)

            ' The stored hotkey has modifier flags in its high byte and the key code in its low
            ' byte. The high byte is shifted up 8 bits into the Keys modifier range: 0x0241 gives
            ' 0x20000 Or 0x41, which is Control plus A.
            Dim keysValue As Integer = ((hotKeyValue And &HFF00) * &H100)
            keysValue = keysValue Or CInt(hotKeyValue And &HFF)
            Return CType(keysValue, Keys)
        End Get
        Set(ByVal value As Keys)
            ' A hotkey with no Shift, Control or Alt is refused before anything is written.
            If (value And Keys.Modifiers) = Keys.None Then
                Throw New ArgumentException("Specified Keys enumeration does not contain a modifier")
            End If
            ' Reverses the getter: Control plus A (0x20041) keeps 0x20000, which is divided down
            ' to 0x0200, then combined with 0x41 to give 0x0241.
            Dim hotKeyValue As Short = CShort((CInt(value) And &HFFFF0000) \ &H100) Or CShort(CInt(value) And &HFFFF)
            shellLinkObject.SetHotkey(hotKeyValue)
        End Set
    End Property
#End Region
#End Region ' Properties

#Region "Methods"

    ''' <summary>
    ''' Save the .lnk file to disk
    ''' </summary>
    Public Sub Save()
        Dim linkFile As IPersistFile = DirectCast(shellLinkObject, IPersistFile)
        ' Writes to the path given to the constructor, creating the file if it did not exist.
        linkFile.Save(linkPath, True)
    End Sub

#End Region ' Methods


#Region "Internal members"

    ''' <summary>
    ''' Get the Shell Link implementation
    ''' </summary>
    Public ReadOnly Property ShellLink() As Object
        Get
            ' Exposes the raw COM object. It becomes invalid after Dispose releases it.
            Return shellLinkObject
        End Get
    End Property

#End Region ' Internal members

#Region "Dispose"

    ''' <summary>
    ''' Setting the field to Nothing makes a second Dispose do nothing. Any later property access
    ''' fails because there is no object left.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If shellLinkObject IsNot Nothing Then
            Runtime.InteropServices.Marshal.ReleaseComObject(shellLinkObject)
            shellLinkObject = Nothing
        End If
    End Sub

#End Region ' Dispose

End Class

End Namespace
