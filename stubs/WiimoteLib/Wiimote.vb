' Stand-in for the WiimoteLib Wii remote library, written from the program's calls. No remote is
' ever connected: Connect finds none in the device list and throws WiimoteNotFoundException, as the
' library does when no remote is paired; the other device calls then have nothing to talk to.
Namespace WiimoteLib
    Public Enum InputReport As Byte
        IRAccel = &H33
        IRExtensionAccel = &H37
    End Enum

    Public Enum ExtensionType As Long
        None = 0
        Nunchuk = &HA4200000L
    End Enum

    Public Class WiimoteNotFoundException : Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Structure Point3F
        Public X, Y, Z As Single
    End Structure

    Public Structure PointF
        Public X, Y As Single
    End Structure

    Public Structure Point
        Public X, Y As Integer
    End Structure

    Public Structure AccelState
        Public Values As Point3F
    End Structure

    Public Structure ButtonState
        Public A, B, Minus, Home, Plus, One, Two, Up, Down, Left, Right As Boolean
    End Structure

    Public Structure IRSensor
        Public Found As Boolean
        Public Position As PointF
        Public RawPosition As Point
    End Structure

    Public Structure IRState
        Public IRSensors As IRSensor()
    End Structure

    Public Structure NunchukState
        Public Joystick As PointF
        Public AccelState As AccelState
        Public C, Z As Boolean
    End Structure

    Public Class WiimoteState
        Public Battery As Single
        Public ButtonState As ButtonState
        Public AccelState As AccelState
        Public IRState As New IRState With {.IRSensors = New IRSensor(3) {}}
        Public ExtensionType As ExtensionType
        Public NunchukState As NunchukState
    End Class

    Public Class WiimoteChangedEventArgs : Inherits EventArgs
        Public WiimoteState As WiimoteState
    End Class

    Public Class WiimoteExtensionChangedEventArgs : Inherits EventArgs
        Public Inserted As Boolean
    End Class

    Public Class Wiimote
        Public Event WiimoteChanged As EventHandler(Of WiimoteChangedEventArgs)
        Public Event WiimoteExtensionChanged As EventHandler(Of WiimoteExtensionChangedEventArgs)

        Public Sub Connect()
            Throw New WiimoteNotFoundException("No Wiimotes found in HID device list.")
        End Sub
        Public Sub Disconnect()
        End Sub
        Public Sub SetReportType(type As InputReport, continuous As Boolean)
        End Sub
        Public Sub SetLEDs(led1 As Boolean, led2 As Boolean, led3 As Boolean, led4 As Boolean)
        End Sub
        Public Sub SetRumble(state As Boolean)
        End Sub
        Public Sub GetStatus()
        End Sub
    End Class
End Namespace
