' Wraps an Awesomium WebCore; Core stays Nothing until Initialize creates it with logging off, so
' Initialize must run before Core is used.
Imports AwesomiumDotNet

Namespace UniverseSandbox
''' <summary>
''' Web Browser
''' </summary>
''' <remarks></remarks>
Public Class WebBrowserHost

    Public Core As WebCore

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
    End Sub

    Public Sub Initialize()
        Core = New WebCore(LogLevel.None)
    End Sub

End Class
End Namespace
