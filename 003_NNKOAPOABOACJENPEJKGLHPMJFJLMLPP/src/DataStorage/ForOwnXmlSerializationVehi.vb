Namespace L
' The extra type ObjectSerializer hands its XmlSerializer; it holds no data of its own.
Public Class ForOwnXmlSerializationVehi
End Class
End Namespace
