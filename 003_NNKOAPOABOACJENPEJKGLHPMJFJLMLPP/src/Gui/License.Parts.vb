' What the licence status window names and the first commit lacks, written from its calls.
Namespace Gui
' The window base is the program's fading panel IDIIPG… (SetupLanguage, UpdateStatus, Show).
Public MustInherit Class DialogWindow
    Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.IDIIPGHGPEFPGKEJMHEPFPNAOFLKGNEKAANI
    Public Sub New(ByVal title As String)
        MyBase.New(title)
    End Sub
End Class

' The licence manager (DFBAMF….DMJHBP…): its members are shared, so this name reads the same state.
Public Class LockManager
    Inherits NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.LockManager
End Class

Public NotInheritable Class Geometry
    Public Shared Function MakePoint(ByVal x As Integer, ByVal y As Integer) As Squid.Point
        Return NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(x, y)
    End Function
End Class

' Skin style names: the skin defines no style of this name, so the label keeps the default look.
Public NotInheritable Class Sys
    Public NotInheritable Class Styles
        Public Shared StyleLocky As String = ""
    End Class
End Class

' The suffix shown after a licence line: no extra text.
Public NotInheritable Class Nyx
    Public Shared Function GetNyxPixies() As String
        Return ""
    End Function
End Class

' Names of systems in the user's language: no translation table, so the text stays as given.
Public NotInheritable Class Universe
    Public Shared Function GetLocalizedSystemExtern(ByVal text As String, ByVal index As Integer) As String
        Return text
    End Function
End Class
End Namespace
