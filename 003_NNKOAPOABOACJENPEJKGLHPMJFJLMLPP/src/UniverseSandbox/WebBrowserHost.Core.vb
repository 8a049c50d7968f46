' The web runtime as the browser panel asks for it: made on first use.
Namespace UniverseSandbox
    Partial Public Class WebBrowserHost
        Public ReadOnly Property CDABBOKKGAJKOBBLHDMDPEIFJOLPBKMIELHO As AwesomiumDotNet.WebCore
            Get
                If Core Is Nothing Then Initialize()
                Return Core
            End Get
        End Property
    End Class
End Namespace
