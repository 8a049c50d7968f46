Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Imports Z = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.ZipHelpers
Imports GL = NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC

' The crash-recovery file, in a temp folder.
<Collection("Program globals")>
Public Class RecoveryFileTests
    Implements IDisposable
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Saved As Object() = {GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH, GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG, GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO, GL.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE, GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC, GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH, GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF}

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        Universe_Sandbox.S.Load()
        GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = New EDJLKJAKJCPLECINMLCDMHGJFGMAIELMFOFC
        GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = New FrameTimer
        GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = New Body(0) {}
        GL.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = New NKJEBOAIOFJICMNABAIPHHFLFCPEEOEFIDLN
        GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = New ALGGCMBNJNBAEFHAHIHPFCINGGNCEDHGCICO
        GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = New EJELFGOOGJJEOEOJJNDPNJFKNNAJHDBLANEH
        If GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF Is Nothing Then GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = New OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Universe_Sandbox.S.CrashRecoveryFile.SetValue("")
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        IO.Directory.Delete(Folder, True)
        GL.NENDDAPMPKDBCDDGHHOLAPACHBPECLCMLHGH = Saved(0) : GL.POFBEFFKENPOBDEDJMKLBIJJONGCBHCCEGHG = Saved(1) : GL.HNJIFMFIBGHKNAOAMPFCJFFFACGPFMMBIIKO = Saved(2)
        GL.BAPGGLCIGHCOKCCAJHMACEBMKIFAHLBKAIEE = Saved(3) : GL.JKCMOBBIGCHNGJNKKPODGOIJPIENIOHOJENC = Saved(4) : GL.IEOCIMNGNAFNKJCPNMCMLKPKAKMLAGMOPGHH = Saved(5)
        GL.KKADOLAACAHBKEHDPICHCFDDAPKGBEIIPFPF = Saved(6)
    End Sub

    ' The report dialog offers the simulation open now for the next start; kept (restart and
    ' auto-load on), it is stored as the start's recovery file, which the next start opens.
    <Fact> Public Sub ReportDialogStoresOpenFileForTheNextStart()
        Dim path = IO.Path.Combine(Folder, "r.ubox")
        Z.DNLHNFNFJDGNNBFDIJIFNEGCINNNGJLBABEG(path)
        MGOHLLPAEBPCGJGOCFLBJABABCOBNHGBPGFH.JGCPPMDOJFJHKCIBJDAMFDGDLCPAEOKGALDI({path})
        Using form As New UniverseSandbox.Form_EmailRep
            form.Show()
            CType(form.Controls.Find("chkAutoLoadSystem", True)(0), CheckBox).Checked = True
            form.GetType().GetMethod("SaveRestartOptions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, Nothing)
        End Using
        Universe_Sandbox.S.Load()
        Assert.Equal(path, Universe_Sandbox.S.CrashRecoveryFile.GetValue())
    End Sub
End Class
