' Bridges a Wii Remote to the game's input state. Connect attaches the change handlers, opens the
' device and picks a report mode with IR and accelerometer data, adding extension data when an
' extension is already plugged in. Each report then arrives in Wiimote_Changed, which copies
' buttons, acceleration, IR dot positions and any Nunchuk data into Globals.InputManager.Wiimote,
' and derives a screen pointer from the two IR dots. A background loop turns rumble on and off
' from the RumbleFrames countdown. The isConnected flag is set only after a successful Connect and
' gates LED and extension-mode changes.
Imports System.ComponentModel
Imports WiimoteLib
Imports MTV3D65

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class WiimoteController
    Private wiimoteDevice As New WiimoteLib.Wiimote
    Private WithEvents wiimoteBackgroundWorker As New BackgroundWorker
    Private isConnected As Boolean
    ''' <summary>
    ''' Countdown of remaining rumble passes in the background loop. Any value of zero or more keeps
    ''' rumble on and is decremented each pass, while a negative value turns it off. For example,
    ''' setting 2 gives rumble on the passes that see 2, 1 and 0, and then -1 stops it.
    ''' </summary>
    Public RumbleFrames As Single = -1
    ''' <summary>
    ''' Records what was last sent to the device, so SetRumble is called only when the state changes
    ''' rather than on every loop pass.
    ''' </summary>
    Private isRumbling As Boolean

    ''' <summary>
    ''' Stops rumble, leaves an LED pattern lit, closes the device and clears both connected flags.
    ''' The handlers stay attached, but with isConnected False, Wiimote_ExtensionChanged ignores
    ''' later events.
    ''' </summary>
    Public Sub Disconnect()
        wiimoteDevice.SetRumble(False)
        wiimoteDevice.SetLEDs(False, False, False, True)
        wiimoteDevice.Disconnect()
        isConnected = False
        Globals.InputManager.WiimoteConnected = False
    End Sub
    ''' <summary>
    ''' Silently ignored until Connect has succeeded.
    ''' </summary>
    Public Sub SetLEDs(ByVal led1 As Boolean, ByVal led2 As Boolean, ByVal led3 As Boolean, ByVal led4 As Boolean)
        If Not isConnected Then Exit Sub
        wiimoteDevice.SetLEDs(led1, led2, led3, led4)
    End Sub
    Public Sub Connect()
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.Misc.IsBlocked(1360) Then Exit Sub
        Try
            ' Handlers are attached before Connect so the first reports are not lost. Any earlier
            ' attachment is removed first, so calling Connect again does not attach them twice.
            RemoveHandler wiimoteDevice.WiimoteChanged, AddressOf Wiimote_Changed
            RemoveHandler wiimoteDevice.WiimoteExtensionChanged, AddressOf Wiimote_ExtensionChanged
            AddHandler wiimoteDevice.WiimoteChanged, AddressOf Wiimote_Changed
            AddHandler wiimoteDevice.WiimoteExtensionChanged, AddressOf Wiimote_ExtensionChanged
            wiimoteDevice.Connect()
            ' Starts in the IR-plus-accelerometer mode. The status request below fills
            ' WiimoteState.Extension, so the mode can be widened to carry extension bytes if
            ' something is already plugged in.
            wiimoteDevice.SetReportType(WiimoteLib.InputReport.IRAccel, True)
            wiimoteDevice.SetLEDs(True, False, False, True)
            wiimoteDevice.GetStatus()
            If wiimoteDevice.WiimoteState.Extension Then
                wiimoteDevice.SetReportType(WiimoteLib.InputReport.IRExtensionAccel, True)
            End If
            Globals.Notifier.ShowMessage(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.Misc.GetString(102742))
            ' Set only after every device call above has succeeded, so extension events that
            ' arrive during the connect are ignored.
            isConnected = True
            Globals.InputManager.WiimoteConnected = True
        Catch ex As Exception
            ' On any failure the handlers are detached and the device is closed. This leaves the
            ' controller unconnected, so Connect can be tried again.
            RemoveHandler wiimoteDevice.WiimoteChanged, AddressOf Wiimote_Changed
            RemoveHandler wiimoteDevice.WiimoteExtensionChanged, AddressOf Wiimote_ExtensionChanged
            wiimoteDevice.Disconnect()
            Globals.InputManager.WiimoteConnected = False
            Globals.DebugText.Log(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.Misc.GetString(102780) & " " & ex.Message, False)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the report mode in step with extensions plugged in or pulled out while running.
    ''' Insertion switches to the mode that carries extension data, and removal returns to IR plus
    ''' accelerometer.
    ''' </summary>
    Private Sub Wiimote_ExtensionChanged(ByVal sender As Object, ByVal args As WiimoteLib.WiimoteExtensionChangedEventArgs)
        If Not isConnected Then Exit Sub
        If args.Inserted Then
            wiimoteDevice.SetReportType(WiimoteLib.InputReport.IRExtensionAccel, True)
        Else
            wiimoteDevice.SetReportType(WiimoteLib.InputReport.IRAccel, True)
        End If
    End Sub
    Private Sub wiimoteBackgroundWorker_DoWork(ByVal sender As Object, ByVal args As DoWorkEventArgs) Handles wiimoteBackgroundWorker.DoWork
        ' Loops without an exit, so it keeps running for as long as the worker does, calling
        ' DoEvents on each pass.
        Do
            If RumbleFrames >= 0 Then
                If Not isRumbling Then
                    wiimoteDevice.SetRumble(True)
                    isRumbling = True
                End If
                RumbleFrames -= 1
            Else
                If isRumbling Then
                    wiimoteDevice.SetRumble(False)
                    isRumbling = False
                End If
            End If
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Handles each input report. Buttons and acceleration are copied every time, pointer data only
    ''' when both IR dots are seen, and Nunchuk data only when a Nunchuk is attached.
    ''' </summary>
    Private Sub Wiimote_Changed(ByVal sender As Object, ByVal args As WiimoteLib.WiimoteChangedEventArgs)
        Static lastFrame As Integer
        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.Misc.IsBlocked(1364) Then Exit Sub
        lastFrame = Globals.Engine.FrameCount
        Dim state As WiimoteState = args.WiimoteState
        Globals.DebugText.SetText("Battery", CInt(state.Battery / 2), "%", True, 1)
        ' CByte of a Boolean gives 255 for pressed and 0 for released, and that is the value
        ' passed to UpdateButton.
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonA, CByte(state.ButtonState.A), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonB, CByte(state.ButtonState.B), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonMinus, CByte(state.ButtonState.Minus), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonHome, CByte(state.ButtonState.Home), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonPlus, CByte(state.ButtonState.Plus), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonOne, CByte(state.ButtonState.One), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonTwo, CByte(state.ButtonState.Two), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonUp, CByte(state.ButtonState.Up), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonDown, CByte(state.ButtonState.Down), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonLeft, CByte(state.ButtonState.Left), 1)
        Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.ButtonRight, CByte(state.ButtonState.Right), 1)
        Globals.InputManager.Wiimote.Accel.x = state.AccelState.Values.X
        Globals.InputManager.Wiimote.Accel.y = state.AccelState.Values.Y
        Globals.InputManager.Wiimote.Accel.z = state.AccelState.Values.Z
        Globals.DebugText.SetText(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.Misc.GetString(102850), Globals.InputManager.Wiimote.Accel, 2, True, 1)
        ' Both IR dots are required because the pointer is built from their midpoint and the
        ' distance between them.
        If state.IRState.IRSensors(0).Found And state.IRState.IRSensors(1).Found Then
            Globals.InputManager.Wiimote.IRFound = True
            Globals.InputManager.Wiimote.IR.X0 = state.IRState.IRSensors(0).Position.X
            Globals.InputManager.Wiimote.IR.X1 = state.IRState.IRSensors(1).Position.X
            Globals.InputManager.Wiimote.IR.Y0 = state.IRState.IRSensors(0).Position.Y
            Globals.InputManager.Wiimote.IR.Y1 = state.IRState.IRSensors(1).Position.Y
            Globals.InputManager.Wiimote.IR.RawX0 = state.IRState.IRSensors(0).RawPosition.X
            Globals.InputManager.Wiimote.IR.RawX1 = state.IRState.IRSensors(1).RawPosition.X
            Globals.InputManager.Wiimote.IR.RawY0 = state.IRState.IRSensors(0).RawPosition.Y
            Globals.InputManager.Wiimote.IR.RawY1 = state.IRState.IRSensors(1).RawPosition.Y
            ' Pointer as it stood before this report, kept so PointerDelta can be computed below.
            Dim previous As TV_3DVECTOR = Globals.InputManager.Wiimote.Pointer
            ' The horizontal position is mirrored as 1 minus the average X of the two dots before
            ' MapRange is applied with bounds 0.12 to 0.88 and 0 to 1. For example, dots at X 0.30
            ' and 0.50 average 0.40, which becomes 0.60. The vertical line below uses the average
            ' Y without mirroring.
            Dim horizontal As Single = CSng(Globals.MapRange(1.0F - (Globals.InputManager.Wiimote.IR.X0 + Globals.InputManager.Wiimote.IR.X1) / 2.0F, 0.12, 0.88, 0, 1))
            Dim vertical As Single = CSng(Globals.MapRange((Globals.InputManager.Wiimote.IR.Y0 + Globals.InputManager.Wiimote.IR.Y1) / 2.0F, 0.12, 0.88, 0, 1))
            Globals.DebugText.SetText("ir0X", Globals.InputManager.Wiimote.IR.X0, "", 2, True, 1)
            Globals.DebugText.SetText("ir1X", Globals.InputManager.Wiimote.IR.X1, "", 2, True, 1)
            Globals.DebugText.SetText("ir0Y", Globals.InputManager.Wiimote.IR.Y0, "", 2, True, 1)
            Globals.DebugText.SetText("ir1Y", Globals.InputManager.Wiimote.IR.Y1, "", 2, True, 1)
            ' The MapRange results are multiplied by the display width and height.
            Globals.InputManager.Wiimote.Pointer.x = horizontal * Globals.Display.GetWidth()
            Globals.InputManager.Wiimote.Pointer.y = vertical * Globals.Display.GetHeight()
            ' Z holds the GetDistance2D result for the two dot positions, multiplied by 64.
            Globals.InputManager.Wiimote.Pointer.z = Globals.MathLib.GetDistance2D( _
                Globals.InputManager.Wiimote.IR.X0, _
                 Globals.InputManager.Wiimote.IR.Y0, _
                  Globals.InputManager.Wiimote.IR.X1, _
                   Globals.InputManager.Wiimote.IR.Y1) * 64.0F
            Globals.InputManager.Wiimote.PointerDelta.x = Globals.InputManager.Wiimote.Pointer.x - previous.x
            Globals.InputManager.Wiimote.PointerDelta.y = Globals.InputManager.Wiimote.Pointer.y - previous.y
            Globals.InputManager.Wiimote.PointerDelta.z = Globals.InputManager.Wiimote.Pointer.z - previous.z

            ' Smoothing is set to 0.3 again on every report before the new pointer sample is
            ' added. Only X and Y go through the filter.
            Globals.InputManager.Wiimote.PointerFilter.X.SetSmoothing(0.3)
            Globals.InputManager.Wiimote.PointerFilter.Y.SetSmoothing(0.3)
            Globals.InputManager.Wiimote.PointerFilter.X.AddValue(Globals.InputManager.Wiimote.Pointer.x)
            Globals.InputManager.Wiimote.PointerFilter.Y.AddValue(Globals.InputManager.Wiimote.Pointer.y)

            Globals.DebugText.SetText("point", Globals.InputManager.Wiimote.Pointer, 2, True, 1)
        Else
            ' With fewer than two dots the delta is zeroed but Pointer keeps its last value, so
            ' IRFound is what tells whether the pointer is current.
            Globals.InputManager.Wiimote.IRFound = False
            Globals.InputManager.Wiimote.PointerDelta = Globals.MakeVector(0, 0, 0)
        End If
        ' When no Nunchuk is attached, the Nunchuk fields and buttons keep whatever values they
        ' last held.
        If state.ExtensionType = WiimoteLib.ExtensionType.Nunchuk Then
            Globals.InputManager.Wiimote.NunchukJoystick.x = state.NunchukState.Joystick.X
            Globals.InputManager.Wiimote.NunchukJoystick.y = state.NunchukState.Joystick.Y
            Globals.InputManager.Wiimote.NunchukAccel.x = state.NunchukState.AccelState.Values.X
            Globals.InputManager.Wiimote.NunchukAccel.y = state.NunchukState.AccelState.Values.Y
            Globals.InputManager.Wiimote.NunchukAccel.z = state.NunchukState.AccelState.Values.Z
            Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.NunchukC, CByte(state.NunchukState.C), 1)
            Globals.InputManager.UpdateButton(Globals.InputManager.Wiimote.NunchukZ, CByte(state.NunchukState.Z), 1)
        End If
    End Sub
End Class
End Namespace
