' Stand-in for the AwesomiumDotNet embedded web browser, written from the program's calls. The web
' view keeps the URL, size and focus set on it and loads nothing: no page is fetched, no events are raised
' and scripts have no result. A new view, and a view after a load, has one (blank) frame to paint: it is
' dirty until the program renders it.
Namespace AwesomiumDotNet
    Public Enum LogLevel
        None
    End Enum

    Public Enum MouseButton
        Left
    End Enum

    Public Class WebCore
        Public Sub New(level As LogLevel)
        End Sub
        Public Function CreateWebView(width As Integer, height As Integer, isTransparent As Boolean) As WebView
            Return New WebView(width, height, isTransparent)
        End Function
    End Class

    ' No script runs, so every result is the undefined value, whose integer value is 0.
    Public Class JSValue
        Public Function ToInteger() As Integer
            Return 0
        End Function
    End Class

    Public Class FutureJSValue
        Public Function [Get]() As JSValue
            Return New JSValue()
        End Function
    End Class

    Public Class BeginNavigationEventArgs : Inherits EventArgs
        Public Url As String
    End Class
    Public Class FinishLoadingEventArgs : Inherits EventArgs
    End Class
    Public Class ChangeCursorEventArgs : Inherits EventArgs
        Public Cursor As Cursor
    End Class
    Public Class ChangeTargetUrlEventArgs : Inherits EventArgs
        Public Url As String
    End Class
    Public Class ReceiveTitleEventArgs : Inherits EventArgs
    End Class
    Public Class ChangeTooltipEventArgs : Inherits EventArgs
    End Class
    Public Class ChangeKeyboardFocusEventArgs : Inherits EventArgs
        Public IsFocused As Boolean
    End Class
    Public Class CallbackEventArgs : Inherits EventArgs
    End Class

    Public Class WebView
        Public Event BeginNavigation(sender As Object, e As BeginNavigationEventArgs)
        Public Event FinishLoading(sender As Object, e As FinishLoadingEventArgs)
        Public Event ChangeCursor(sender As Object, e As ChangeCursorEventArgs)
        Public Event ChangeTargetUrl(sender As Object, e As ChangeTargetUrlEventArgs)
        Public Event ReceiveTitle(sender As Object, e As ReceiveTitleEventArgs)
        Public Event ChangeTooltip(sender As Object, e As ChangeTooltipEventArgs)
        Public Event ChangeKeyboardFocus(sender As Object, e As ChangeKeyboardFocusEventArgs)

        Public ReadOnly Property Width As Integer
        Public ReadOnly Property Height As Integer
        Public ReadOnly Property IsTransparent As Boolean
        Public ReadOnly Property Url As String = ""
        Public ReadOnly Property HasFocus As Boolean
        Private dirty As Boolean = True

        Friend Sub New(width As Integer, height As Integer, isTransparent As Boolean)
            _Width = width : _Height = height : _IsTransparent = isTransparent
        End Sub

        Public Function IsDirty() As Boolean
            Return dirty
        End Function
        Public Sub Resize(width As Integer, height As Integer)
            _Width = width : _Height = height
        End Sub
        Public Sub LoadUrl(url As String)
            _Url = url : dirty = True
        End Sub
        Public Sub LoadFile(file As String)
            _Url = file : dirty = True
        End Sub
        Public Sub LoadHtml(html As String)
            dirty = True
        End Sub
        Public Sub ExecuteJavaScript(script As String)
        End Sub
        Public Function ExecuteJavaScriptWithResult(script As String) As FutureJSValue
            Return New FutureJSValue()
        End Function
        ' Nothing was loaded, so the destination buffer is left as it is; the frame counts as painted.
        Public Sub Render(destination As IntPtr, destRowSpan As Integer, destDepth As Integer)
            dirty = False
        End Sub
        Public Sub InjectMouseMove(x As Integer, y As Integer)
        End Sub
        Public Sub InjectMouseDown(button As MouseButton)
            _HasFocus = True
        End Sub
        Public Sub InjectMouseUp(button As MouseButton)
        End Sub
        Public Sub InjectKeyboardEvent(hwnd As IntPtr, msg As UInteger, wparam As UInteger, lparam As Integer)
        End Sub
        Public Sub Unfocus()
            _HasFocus = False
        End Sub
    End Class
End Namespace
