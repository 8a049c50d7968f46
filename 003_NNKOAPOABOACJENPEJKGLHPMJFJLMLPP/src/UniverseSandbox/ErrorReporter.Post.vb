' The web form post a report is sent by (multipart/form-data), written from ErrorReporter.Send's calls.
Namespace UniverseSandbox
Public Class FormField
    Public Enum FieldKind : Text : Binary : End Enum
    Public ReadOnly Name, Value, FileName As String
    Public ReadOnly Content As IO.Stream
    Public ReadOnly Kind As FieldKind

    Public Sub New(ByVal fieldName As String, ByVal text As String)
        Name = fieldName
        Value = text
        Kind = FieldKind.Text
    End Sub
    Public Sub New(ByVal fieldName As String, ByVal data As IO.Stream, ByVal fieldKind As FieldKind, ByVal file As String)
        Name = fieldName
        Content = data
        Kind = fieldKind
        FileName = file
    End Sub
End Class

Public Class HttpFormPost
    Private ReadOnly address As String
    Private ReadOnly items As New List(Of FormField)
    Private response As String = ""

    Public Sub New(ByVal url As String)
        address = url
    End Sub

    Public Function Fields() As List(Of FormField)
        Return items
    End Function

    ' Posts the fields; a refused connection or an error status throws (WebException).
    Public Sub Submit()
        Dim boundary = "----" & Guid.NewGuid().ToString("N")
        Dim body As New IO.MemoryStream
        Dim put = Sub(t As String)
                      Dim b = System.Text.Encoding.UTF8.GetBytes(t)
                      body.Write(b, 0, b.Length)
                  End Sub
        For Each f In items
            put("--" & boundary & vbCrLf & "Content-Disposition: form-data; name=""" & f.Name & """")
            If f.Kind = FormField.FieldKind.Binary Then
                put("; filename=""" & f.FileName & """" & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf & vbCrLf)
                If f.Content.CanSeek Then f.Content.Position = 0
                f.Content.CopyTo(body)
                put(vbCrLf)
            Else
                put(vbCrLf & vbCrLf & f.Value & vbCrLf)
            End If
        Next
        put("--" & boundary & "--" & vbCrLf)
        Dim request = CType(Net.WebRequest.Create(address), Net.HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "multipart/form-data; boundary=" & boundary
        request.ContentLength = body.Length
        request.Timeout = 30000
        Using s = request.GetRequestStream()
            body.WriteTo(s)
        End Using
        Using r = request.GetResponse(), reader As New IO.StreamReader(r.GetResponseStream())
            response = reader.ReadToEnd()
        End Using
    End Sub

    Public Function GetResponseText() As String
        Return response
    End Function
End Class
End Namespace
