' Shows and edits the X, Y and Z velocity of one entity in Stuff, picked by FocusedEntity, through
' three numeric text boxes. UpdateValues copies the entity's velocity into the boxes.
' UpdateTextById and UpdateTextSpecial write one box's change back into the matching component,
' chosen by the box's Name. The bUpdating flag links the two directions: a stepped edit sets it,
' and UpdateValues then refreshes every box and clears it.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class InspectorPanel
    Inherits BOPDHNKLHBKDFODMOLGPAHNJPLICANGOAPAI
    Public WithEvents VelX As NumericTextBox
    Public WithEvents VelY As NumericTextBox
    Public WithEvents VelZ As NumericTextBox

#Region " Members "
    ''' <summary>
    ''' Index into Stuff of the entity being edited; only UpdateValues checks it with
    ''' MainUtils.IsValidIndex.
    ''' </summary>
    Dim bfocusedEntity As Integer

    ''' <summary>
    ''' Set by a stepped edit so the next UpdateValues overwrites even boxes the user has focused.
    ''' </summary>
    Dim bUpdating As Boolean
#End Region

#Region " Custom Functions "

    ''' <summary>
    ''' Steps one velocity component through StepValue and replaces only that component, so for VelY
    ''' on velocity (1, 2, 3) X stays 1 and Z stays 3. A Name matching no case changes nothing but
    ''' still sets bUpdating.
    ''' </summary>
    Private Sub UpdateTextById(ByVal a As Object, ByVal speed As Double, ByVal negative As Boolean)
        Dim fl As Squid.TextBox = DirectCast(a, Squid.TextBox)


        InputState.ListenForKeyboard = True
        bUpdating = True

        Select Case fl.Name
            Case "VelX"
                Dim nvel As Maths.Vector3d = Stuff(bfocusedEntity).Velocity
                Dim newx As Double = StepValue(nvel.X, speed, negative)
                With Stuff(bfocusedEntity)
                    .Velocity = New Maths.Vector3d(newx, .Velocity.Y, .Velocity.Z)
                End With

            Case "VelY"
                Dim nvel As Maths.Vector3d = Stuff(bfocusedEntity).Velocity
                Dim newy As Double = StepValue(nvel.Y, speed, negative)
                With Stuff(bfocusedEntity)
                    .Velocity = New Maths.Vector3d(.Velocity.X, newy, .Velocity.Z)
                End With

            Case "VelZ"
                Dim nvel As Maths.Vector3d = Stuff(bfocusedEntity).Velocity
                Dim newz As Double = StepValue(nvel.Z, speed, negative)
                With Stuff(bfocusedEntity)
                    .Velocity = New Maths.Vector3d(nvel.X, nvel.Y, newz)
                End With

        End Select

    End Sub

    ''' <summary>
    ''' Sets one component straight from the box's text as read by ParseDouble; bUpdating is left
    ''' alone, so a focused box keeps its typed text.
    ''' </summary>
    Private Sub UpdateTextSpecial(ByVal a As Object)
        Dim fl As Squid.TextBox = DirectCast(a, Squid.TextBox)
        Dim sp As Double = ParseDouble(fl.Text)


        Select Case fl.Name
            Case "VelX"
                With Stuff(bfocusedEntity)
                    .Velocity = New Maths.Vector3d(sp, .Velocity.Y, .Velocity.Z)
                End With
            Case "VelY"
                With Stuff(bfocusedEntity)
                    .Velocity = New Maths.Vector3d(.Velocity.X, sp, .Velocity.Z)
                End With
            Case "VelZ"
                With Stuff(bfocusedEntity)
                    .Velocity = New Maths.Vector3d(.Velocity.X, .Velocity.Y, sp)
                End With
        End Select


    End Sub

#End Region

    Public Property FocusedEntity() As Integer
        Get
            Return bfocusedEntity
        End Get
        Set(ByVal value As Integer)
            bfocusedEntity = value
        End Set
    End Property


    ''' <summary>
    ''' Clears each box's tooltip, replaces its unit list with three entries and selects one unit,
    ''' the same steps for X, Y and Z.
    ''' </summary>
    Public Sub Init()
        VelX.SetTooltip("")
        VelY.SetTooltip("")
        VelZ.SetTooltip("")
        VelX.ClearUnits()
        VelX.AddUnit("", "", "")
        VelX.AddUnit("", "", "")
        VelX.AddUnit("", "", "")
        VelY.ClearUnits()
        VelY.AddUnit("", "", "")
        VelY.AddUnit("", "", "")
        VelY.AddUnit("", "", "")
        VelZ.ClearUnits()
        VelZ.AddUnit("", "", "")
        VelZ.AddUnit("", "", "")
        VelZ.AddUnit("", "", "")
        VelX.SetUnit("", "")
        VelY.SetUnit("", "")
        VelZ.SetUnit("", "")
    End Sub

    Public Overrides Sub UpdateValues()
        ' With an invalid index nothing is written and bUpdating stays set until a later call with
        ' a valid index.
        If Not MainUtils.IsValidIndex(bfocusedEntity) Then
            Return
        End If

        ' Not binds tighter than Or, so a box is refreshed when it was never focused or a stepped
        ' edit is pending.
        If Not VelX.HasBeenFocused Or bUpdating Then
            VelX.Text = DoubleFormatScientific(Stuff(bfocusedEntity).Velocity.X)
        End If
        If Not VelY.HasBeenFocused Or bUpdating Then
            VelY.Text = DoubleFormatScientific(Stuff(bfocusedEntity).Velocity.Y)
        End If
        If Not VelZ.HasBeenFocused Or bUpdating Then
            VelZ.Text = DoubleFormatScientific(Stuff(bfocusedEntity).Velocity.Z)
        End If

        Me.bUpdating = False
    End Sub

    ''' <summary>
    ''' All three boxes share this handler, which reloads the boxes from the entity's velocity.
    ''' </summary>
    Private Sub Velocity_ValueChanged(ByVal a As Object) Handles VelX.ValueChanged, VelY.ValueChanged, VelZ.ValueChanged
        UpdateValues()
    End Sub

End Class
End Namespace
