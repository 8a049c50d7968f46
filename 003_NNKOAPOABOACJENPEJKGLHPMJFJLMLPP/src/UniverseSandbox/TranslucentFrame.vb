' Configures a frame's size, style, fade speed and event handling. It takes either a named style
' with a fixed 20x20 size, or a layout element whose size is used and whose data adapts the
' translucent frame style.
Namespace UniverseSandbox
Public Class TranslucentFrame
    Inherits Squid.Frame
    Public Sub New()
        MyBase.New()
        ProtectionLoader.Current.Start()
    End Sub

    Public Sub Setup(ByVal style As String)
        Me.Size = SquidHelpers.MakePoint(20, 20)
        Me.Style = style
        Me.FadeSpeed = Globals.Theme.FadeSpeed
        Me.NoEvents = False
    End Sub
    Public Sub Setup(ByVal realstyle As SquidHelpers.LayoutElement)
        Me.Size = SquidHelpers.MakePoint(realstyle.Size.x, realstyle.Size.y)
        Me.Style = Globals.Gui.Styles.ForElement(Globals.Gui.Styles.TranslucentFrame, realstyle)
        Me.NoEvents = False
        Me.FadeSpeed = Globals.Theme.FadeSpeed
    End Sub

End Class
End Namespace
