' Small types written from their callers: the base, framed box and text line of the options panel
' (OptionsPanel in GOMGAO…/Types.vb), the kinds of queued callbacks (CallbackQueue), and the flag
' enums of the shell-link COM interface (IShellLinkW in Types.vb, used by ShellLinks).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class FCOIDJCKFONKJPEKKLILEADJHLDOCIBECPPG
        Inherits Squid.Frame
    End Class

    Public Class EBPHCAFNGIGPHPFPCPPGGDOLFJDDEGCMMDAD
        Inherits Squid.Frame
    End Class

    Public Class EDKFDFBMAHICNDDEMJOMDJCPKLBJLMIMHKNM
        Inherits Squid.Label
    End Class

    ' A queued callback is either a call into a page script function or a GUI event of a control.
    Public Enum FCHOALAOIDJHAHLDIAGCHKPONEBNKDOCOGPI
        LuaFunctionCallback
        GUIEvent
    End Enum
End Namespace

Namespace OLEANCMGMIMMEJDNJIPCLEDBNINLACIAKMJL
    ' IShellLinkW.GetPath flags (SLGP_UNCPRIORITY = 2).
    Public Enum ShellLinkGetPathFlags
        UncPriority = 2
    End Enum

    ' IShellLinkW.Resolve flags (SLR_NO_UI = 1).
    Public Enum LPHDAKHJGGIDLLCNEPOEAPOLIIOLJEPNJABO
        NoUi = 1
    End Enum
End Namespace
