Namespace UniverseSandbox
' A text setting of the configuration store; the text is the item's own value.
Public Class ConfigString
    Inherits ConfigItem
End Class
End Namespace
