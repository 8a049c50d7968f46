' Paths and shell helper called under its scrambled names; each member hands on to the file helpers of Util.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Module JGNIBCLLDFAPFNEHIGFOOHNLIIMMAHCOBNAI
    ' Folders
    Public Function KOBKALPGAEMCHECNBBILJIKHFPINEPLPGGLC() As String
        Return Util.GetResourcesPath()
    End Function
    Public Function FPALJIEIAKNDCDFGLAFPBECBOINGKONLLDHP() As String
        Return Util.GetContentPath()
    End Function
    Public Function EOMPOPDOJNAGGNBGPAFGKNDKLECOLBCPAMNN() As String
        Return Util.GetSystemDataPath()
    End Function
    Public Function AAOOMCNFODICHBOMLOIJOLGJKALFNFEAABPO() As String
        Return Util.GetUIPath()
    End Function
    Public Function MJBONMFJFCCHFFCCNIABIHFPOFAIKFHONFGG() As String
        Return Util.GetExtraContentPath()
    End Function
    Public Function LBACKMCDIEEDOOFBCIHPJLOIGDAEPDFDKONB() As String
        Return Util.GetCorePath()
    End Function
    Public Function PNGAEEINNHMPDFEGFNCIHKGHEAHNJKGEGEAD() As String
        Return Util.GetStartupSubPath()
    End Function
    Public Function IEFOBKPMMGLBDPOCFICBDOKMAEMOCMGHLEMH() As String
        Return Util.GetProgramPath()
    End Function
    Public Function CAPDHGBACBJMFJEKKPEOGGFECOLIFHGKFEMH() As String
        Return Util.GetLocalDataPath()
    End Function
    Public Function GLGMBCOPJFIMGMIBFAEEFLLJHMJLCAGLLOHE(ByVal verify As Boolean) As String
        Return Util.GetRoamingDataPath(verify)
    End Function
    Public Function PGJJMCBMFFEFPIAGJDKHMKMHPCJMGAMDFNCM(ByVal verify As Boolean) As String
        Return Util.GetLocalDataPath(verify)
    End Function
    ' Files in the user's folders
    Public Function JDLANDBBAHEEEOFJHAKEHDDBNLGHNDNIGAPI(ByVal name As String) As String
        Return Util.GetAppDataPath(name)
    End Function
    Public Function IGDCPPGJLKCBBAIJFJGGJLIMDPMOBMIMKOEM(ByVal name As String, ByVal suffix As String) As String
        Return Util.GetBaseFolderFile(name & suffix)
    End Function
    Public Function OBMADMGHDDHPDICOIIODCNBGMFMBNAAPMPFH(ByVal name As String, ByVal suffix As String) As String
        Return Util.GetSharedAppDataPath(name & suffix)
    End Function
    Public Function ALEIMOAEDENGKJMCDDJAEKDKGJDNFJNNAMLN(ByVal name As String) As String
        Return Util.GetLocalAppDataFile(name)
    End Function
    Public Function CLOIDCIFPIDAFFJHBJINOEEEADIOBHDKIMMD(ByVal name As String) As String
        Return Util.GetRoamingDataFile(name)
    End Function
    ' Names
    Public Function JAIKFINPHNFLIHDNKIAFEPAAMIOAGAHCMLIK(ByVal path As String) As String
        Return Util.RemoveLastSegment(path)
    End Function
    Public Function ELBHLGHJIHOCMKPIBHPINJOFEECINEFKLOFB(ByVal path As String) As String
        Return Util.GetFullFileName(path)
    End Function
    Public Function EACHMCMMILCMCBIICIEELACDJPDHAPHLEEGH(ByVal path As String) As String
        Return Util.RemoveExtension(path)
    End Function
    Public Function LOEKLJMANJPPCNFMHGJPKDPNOGCFDDFDDDFI(ByVal path As String) As String
        Return Util.GetUniqueFileName(path)
    End Function
    Public Function NNBAIFGKCJPHGCIIILDCFBFDLOLOAGJCCAGH(ByVal url As String) As String
        Return url.Split("?"c, "#"c)(0)
    End Function
    ' Checks and changes
    Public Function MELGJDFLCPPBJHFOLBLKJNLPEEDNGFKMNGFO(ByVal path As String) As Boolean
        Return Util.FileExists(path) OrElse Util.DirExists(path)
    End Function
    Public Function OPDOCFNKOIFBKEBEIKNAAKELNEMEIMBDCOOK(ByVal path As String) As Boolean
        Return Util.DirExists(path)
    End Function
    Public Function NDLBIGOBMDPOOJMMFEJKPFCKINCKFBPEHBLO(ByVal path As String) As Boolean
        Return Util.IsDirEmpty(path)
    End Function
    Public Sub FPKMDFCNJLJDJGBDEJPEALKDJBGCEPELPIID(ByVal path As String)
        Util.DeleteDir(path)
    End Sub
    Public Sub BGJHCLIEGNEJCDHCHKHEGMNHFPINONMFLJGK(ByVal source As String, ByVal dest As String)
        Util.MoveFile(source, dest)
    End Sub
    Public Sub IKGNKBIAMBOMAGEGCLIAGCJLPPKILGDJEBNO(ByVal source As String, ByVal dest As String)
        Util.MoveDir(source, dest)
    End Sub
    ' Shell
    Public Sub GHNMCBAFGOCMDKKDBIFNCOEOABKIKJMDIGPD(ByVal path As String)
        Util.OpenWithDefaultApp(path)
    End Sub
    Public Sub JLECMPJGOKBKGBKIPLPGLKNPIOBFKLIKOMCP(ByVal url As String)
        Util.OpenWithDefaultApp(url)
    End Sub
    Public Sub HBADHLJFGBMNNINPADGNKJJBAOCPJHAJJINK(ByVal path As String)
        Util.OpenAndLog(path)
    End Sub
    Public Sub OANPPNCMLCFPPBAEGCOAENADKAOEPMBPMKEH(ByVal folder As String)
        Util.OpenFileIfExists(Util.GetNewestFile(folder))
    End Sub
End Module
End Namespace
