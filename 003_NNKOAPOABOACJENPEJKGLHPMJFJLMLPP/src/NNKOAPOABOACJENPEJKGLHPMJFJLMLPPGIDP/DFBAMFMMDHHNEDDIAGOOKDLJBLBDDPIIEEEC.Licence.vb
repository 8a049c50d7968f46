' The licence manager's members the status window and the activation form call. No licence is owned and no code
' is accepted (there is no key check and no licence server), so the unlicensed paths run.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class LockManager
    ' What the activation form was given.
    Public Shared Email As String = "", UserName As String = "", Code As String = ""
    Private Shared refusedFingerprint As Boolean

    Public Shared Function IsValidCode(ByVal key As String) As Boolean
        Return False
    End Function
    Public Shared Function IsLegacyCode() As Boolean
        Return False
    End Function
    Public Shared Function IsLegacyCodeValid() As Boolean
        Return False
    End Function
    Public Shared Function IsBlockedCode(ByVal key As String) As Boolean
        Return False
    End Function
    Public Shared Function IsExpiredCode(ByVal key As String) As Boolean
        Return False
    End Function
    ' Nothing is stored: no licence is owned.
    Public Shared Sub Save()
    End Sub
    ' Stores the trial state the debug panel (ILEPCJ…) sets: nothing is stored.
    Public Shared Sub BNMELECNAPAOHLGHIGIHLDKFMFJGIIEIHCBG()
    End Sub
    ' No licence server is reached, so no server lock confirms a licence.
    Public Shared Function CheckServerLockLicense() As Boolean
        Return False
    End Function
    Public Shared Function RecentlyRefusedToSendFingerprint() As Boolean
        Return refusedFingerprint
    End Function
    Public Shared Sub refuseToSendFingerprint()
        refusedFingerprint = True
    End Sub
    ' The machine fingerprint would go to the licence server; none is reached, so nothing is sent.
    Public Shared Sub ExecuteNeedFingerprints()
    End Sub
    ' The licences held: none.
    Public Shared Function GetHoldLicensesText() As String
        Return ""
    End Function
End Class
End Namespace
