' Keeps eleven cursors and loads them from the cursor folder. LoadAll fills each field through
' LoadCursor, which builds a Cursor from one fixed file and then swaps its native handle for one
' loaded from the named file. ReleaseAll hands every field to CursorHelper.Release between two log
' lines. AppRuntime.Current.Check can skip either method.
Namespace UniverseSandbox
Friend Class CursorSet
    Public Cursor01 As Cursor
    Public Cursor02 As Cursor
    Public Cursor03 As Cursor
    Public Cursor04 As Cursor
    Public Cursor05 As Cursor
    Public Cursor06 As Cursor
    Public Cursor07 As Cursor
    Public Cursor08 As Cursor
    Public Cursor09 As Cursor
    Public Cursor10 As Cursor
    Public Cursor11 As Cursor
    ''' <summary>
    ''' Set at the end of LoadAll even when a load threw, so it records that loading ran, not that
    ''' every field holds a cursor.
    ''' </summary>
    Public IsLoaded As Boolean

    Public Sub New()
        AppStartup.Current.EnsureStarted()
    End Sub
    Private Declare Function DestroyCursor Lib "user32" (ByVal hCursor As IntPtr) As Boolean
    ''' <summary>
    ''' Replaces the caller's field with a new Cursor. The old handle is read before the reflection
    ''' write overwrites it and is destroyed only afterwards, so the placeholder's native cursor is
    ''' freed while the newly loaded handle stays with the Cursor.
    ''' </summary>
    Private Sub LoadCursor(ByRef a As Cursor, ByVal b As String)
        a = New Cursor(Paths.GetCursorFolder() & AppRuntime.Current.GetString(151470))
        Dim ptr As IntPtr
        Dim oldPtr As IntPtr = a.Handle
        ptr = NativeMethods.LoadCursorFromFile(Paths.GetCursorFolder() & b)
        a.GetType.InvokeMember(AppRuntime.Current.GetString(151494), Reflection.BindingFlags.SetField Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance, Nothing, a, New Object() {ptr})
        DestroyCursor(oldPtr)
    End Sub
    Public Sub ReleaseAll()
        If AppRuntime.Current.Check(2696) Then
            Globals.Log.Write(AppRuntime.Current.GetString(151510), False)
            CursorHelper.Release(Cursor01)
            CursorHelper.Release(Cursor02)
            CursorHelper.Release(Cursor03)
            CursorHelper.Release(Cursor04)
            CursorHelper.Release(Cursor05)
            CursorHelper.Release(Cursor06)
            CursorHelper.Release(Cursor07)
            CursorHelper.Release(Cursor08)
            CursorHelper.Release(Cursor09)
            CursorHelper.Release(Cursor10)
            CursorHelper.Release(Cursor11)
            Globals.Log.Write(AppRuntime.Current.GetString(151572), False)
        End If
    End Sub
    Public Sub LoadAll()
        If AppRuntime.Current.Check(2700) Then
            Exit Sub
        End If

        ' A failure in one load skips the rest; fields not yet reached keep their earlier value,
        ' Nothing on first use.
        Try
            LoadCursor(Cursor01, AppRuntime.Current.GetString(151652))
            LoadCursor(Cursor02, AppRuntime.Current.GetString(151678))
            LoadCursor(Cursor05, AppRuntime.Current.GetString(151702))
            LoadCursor(Cursor03, AppRuntime.Current.GetString(151726))
            LoadCursor(Cursor04, AppRuntime.Current.GetString(151760))
            LoadCursor(Cursor06, AppRuntime.Current.GetString(151788))
            LoadCursor(Cursor07, AppRuntime.Current.GetString(151812))
            LoadCursor(Cursor08, AppRuntime.Current.GetString(151846))
            LoadCursor(Cursor09, AppRuntime.Current.GetString(151872))
            LoadCursor(Cursor10, AppRuntime.Current.GetString(151910))
            LoadCursor(Cursor11, AppRuntime.Current.GetString(151938))
        Catch ex As Exception
            Globals.Log.WriteError(AppRuntime.Current.GetString(151972), ex)
        End Try
        IsLoaded = True
    End Sub
End Class
End Namespace
