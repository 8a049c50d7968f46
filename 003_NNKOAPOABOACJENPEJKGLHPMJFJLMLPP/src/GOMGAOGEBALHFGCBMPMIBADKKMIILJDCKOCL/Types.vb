' Declares shared data shapes for the rest of the program: dialog-result name constants, a panel
' holding many child controls, small value records, and a speaker contract. It also declares
' interop signatures for native Windows calls. The shell-link and persist-file COM interfaces are
' meant to be used together: an object is cast to IShellLinkW to read or set a shortcut's target
' and settings, then cast to IPersistFile to load or save it. These declarations hold no logic, so
' their order and attributes are what make the native calls work.
Imports System.Runtime.InteropServices

Namespace GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL
    ''' <summary>
    ''' Each constant is shared, so it is read through the type name; Value is the only per-instance
    ''' state, and a default instance holds 0.
    ''' </summary>
    Public Structure DialogResultNames
        Public Const Ok As String = "Ok"
        Public Const Cancel As String = "Cancel"
        Public Const Yes As String = "Yes"
        Public Const No As String = "No"
        Public Const Abort As String = "Abort"
        Public Const Retry As String = "Retry"
        Public Const Ignore As String = "Ignore"
        Public Const Timeout As String = "Timeout"
        Public Value As Integer
    End Structure
End Namespace

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ''' <summary>
    ''' Each group, frame and text field is a public slot that starts as Nothing, so callers must
    ''' assign it before using it.
    ''' </summary>
    Public Class OptionsPanel
        Inherits FCOIDJCKFONKJPEKKLILEADJHLDOCIBECPPG

        Public Initialized As Boolean
        Public Group1 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group2 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group3 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group4 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group5 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Frame1 As EBPHCAFNGIGPHPFPCPPGGDOLFJDDEGCMMDAD
        Public Group6 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group7 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Frame2 As EBPHCAFNGIGPHPFPCPPGGDOLFJDDEGCMMDAD
        Public Group8 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Text1 As EDKFDFBMAHICNDDEMJOMDJCPKLBJLMIMHKNM
        Public Group9 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group10 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group11 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Text2 As EDKFDFBMAHICNDDEMJOMDJCPKLBJLMIMHKNM
        Public Text3 As EDKFDFBMAHICNDDEMJOMDJCPKLBJLMIMHKNM
        Public Frame3 As EBPHCAFNGIGPHPFPCPPGGDOLFJDDEGCMMDAD
        Public Group12 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group13 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group14 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group15 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group16 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group17 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group18 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group19 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group20 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group21 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
        Public Group22 As AFDNMLPPFCNKIBBJDMHEKAKHAKAEBNGCGCNH
    End Class

    Module NativeMethods
        ''' <summary>
        ''' No CharSet is given, so DllImport marshals the path as ANSI. The returned cursor handle
        ''' is IntPtr.Zero when loading fails, so callers should check it before use.
        ''' </summary>
        <DllImport("user32.dll", EntryPoint:="LoadCursorFromFile")>
        Public Function LoadCursorFromFile(ByVal fileName As String) As IntPtr
        End Function
    End Module

    ''' <summary>
    ''' A default instance has HasValue False, so Value should be read only after HasValue is
    ''' checked.
    ''' </summary>
    Public Structure OptionalValue
        Public HasValue As Boolean
        Public Value As DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.JNPINHNPDPIMDOHKPLBNOMEIIAHOIGOGHBFP
    End Structure

    Public Structure NamedEntry
        Public Name As String
        Public Value1 As Int32
        Public Value2 As Int32
        Public Owner As GCKEGNJFKFBNBBDJOEFPAENBCGLBAFBCODLG
    End Structure

    Friend Structure Triangle
        Public VertexA As VectorMath.DVector3
        Public VertexB As VectorMath.DVector3
        Public VertexC As VectorMath.DVector3
        Public Value As Double
    End Structure

    Friend Structure SampleRecord
        Public IndexA As Integer
        Public IndexB As Integer
        Public SingleA As Single
        Public DoubleA As Double
        Public SingleB As Single
        Public DoubleB As Double
        Public DoubleC As Double
    End Structure

    Public Interface ISpeaker
        Sub SaySomething(ByVal text As String)
    End Interface
End Namespace

Namespace OLEANCMGMIMMEJDNJIPCLEDBNINLACIAKMJL
    ''' <summary>
    ''' Without a CharSet, string fields marshal as ANSI, so only ANSI native calls should fill this
    ''' layout.
    ''' </summary>
    Public Structure Win32FindData
        Private Const MaxPath As Integer = 260
        Public FileAttributes As Integer
        Public CreationTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public LastAccessTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public LastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME
        ''' <summary>
        ''' The size is split into two 32-bit halves, so it equals FileSizeHigh * 2^32 +
        ''' FileSizeLow. For example, High 1 and Low 0 gives 4294967296 bytes. Because the fields
        ''' are signed, a low half above 2147483647 reads as negative and must be converted to
        ''' unsigned before it is combined.
        ''' </summary>
        Public FileSizeHigh As Integer
        Public FileSizeLow As Integer
        Public Reserved0 As Integer
        Public Reserved1 As Integer
        ''' <summary>
        ''' ByValTStr makes an inline buffer with a fixed number of characters, so a longer name is
        ''' cut off when marshalled.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MaxPath)> Public FileName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)> Public AlternateFileName As String
    End Structure

    ''' <summary>
    ''' COM calls these methods by their slot position after IUnknown, so the declaration order must
    ''' match the native interface exactly. Reordering or removing a member would call the wrong
    ''' native method.
    ''' </summary>
    <ComImport()> <Guid("000214F9-0000-0000-C000-000000000046")> <InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> Public Interface IShellLinkW
        ''' <summary>
        ''' maxPath must not exceed the StringBuilder's capacity, because the native side writes up
        ''' to that many characters into the buffer.
        ''' </summary>
        Sub GetPath(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal file As System.Text.StringBuilder, ByVal maxPath As Int32, <Out()> ByRef findData As Win32FindDataW, ByVal flags As ShellLinkGetPathFlags)
        Sub GetIDList(ByRef idList As System.IntPtr)
        Sub SetIDList(ByVal idList As System.IntPtr)
        Sub GetDescription(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal name As System.Text.StringBuilder, ByVal maxName As Int32)
        Sub SetDescription(<MarshalAs(UnmanagedType.LPWStr)> ByVal name As String)
        Sub GetWorkingDirectory(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal dir As System.Text.StringBuilder, ByVal maxPath As Int32)
        Sub SetWorkingDirectory(<MarshalAs(UnmanagedType.LPWStr)> ByVal dir As String)
        Sub GetArguments(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal args As System.Text.StringBuilder, ByVal maxPath As Int32)
        Sub SetArguments(<MarshalAs(UnmanagedType.LPWStr)> ByVal args As String)
        Sub GetHotkey(ByRef hotkey As Int16)
        Sub SetHotkey(ByVal hotkey As Int16)
        Sub GetShowCmd(ByRef showCmd As Int32)
        Sub SetShowCmd(ByVal showCmd As Int32)
        Sub GetIconLocation(<Out(), MarshalAs(UnmanagedType.LPWStr)> ByVal iconPath As System.Text.StringBuilder, ByVal iconPathSize As Int32, ByRef iconIndex As Int32)
        Sub SetIconLocation(<MarshalAs(UnmanagedType.LPWStr)> ByVal iconPath As String, ByVal iconIndex As Int32)
        Sub SetRelativePath(<MarshalAs(UnmanagedType.LPWStr)> ByVal relativePath As String, ByVal reserved As Int32)
        Sub Resolve(ByVal hwnd As IntPtr, ByVal flags As LPHDAKHJGGIDLLCNEPOEAPOLIIOLJEPNJABO)
        Sub SetPath(<MarshalAs(UnmanagedType.LPWStr)> ByVal file As String)
    End Interface

    ''' <summary>
    ''' The Unicode CharSet makes the fixed string buffers UTF-16, which matches the wide-character
    ''' layout that GetPath fills.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> Public Structure Win32FindDataW
        Private Const MaxPath As Integer = 260
        Public FileAttributes As Int32
        Public CreationTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public LastAccessTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public LastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME
        Public FileSizeHigh As Int32
        Public FileSizeLow As Int32
        Public Reserved0 As Int32
        Public Reserved1 As Int32
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MaxPath)> Public FileName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)> Public AlternateFileName As String
    End Structure

    ''' <summary>
    ''' Declarations without PreserveSig turn a failing HRESULT into an exception. Callers should
    ''' therefore wrap Load and Save in exception handling.
    ''' </summary>
    <ComImport()> <Guid("0000010B-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> Public Interface IPersistFile
        Sub GetClassID(<Out()> ByRef classId As Guid)
        ''' <summary>
        ''' PreserveSig returns the raw HRESULT instead of throwing. A value of 0 means the object
        ''' changed since its last save, and 1 means it did not.
        ''' </summary>
        <PreserveSig()> Function IsDirty() As Int32
        Sub Load(<MarshalAs(UnmanagedType.LPWStr)> ByVal fileName As String, ByVal mode As Int32)
        Sub Save(<MarshalAs(UnmanagedType.LPWStr)> ByVal fileName As String, <MarshalAs(UnmanagedType.Bool)> ByVal remember As Boolean)
        Sub SaveCompleted(<MarshalAs(UnmanagedType.LPWStr)> ByVal fileName As String)
        ''' <summary>
        ''' The returned pointer refers to a string allocated with the COM task allocator. The
        ''' caller reads it with Marshal.PtrToStringUni and must free it with Marshal.FreeCoTaskMem.
        ''' </summary>
        Sub GetCurFile(ByRef fileName As System.IntPtr)
    End Interface
End Namespace
