Namespace TriggerComponents
''' <summary>
''' Shows and edits the X, Y and Z rotation of the camera keyframe at index, and writes changes
''' straight back to Triggers(index).Rotation.
''' </summary>
Public Class CameraAngleFrame
Inherits PropertyFrame


    Public WithEvents AngX As PropertyField
    Public WithEvents AngY As PropertyField
    Public WithEvents AngZ As PropertyField


    Dim index As Integer

    Dim IsSel As Boolean

    ''' <summary>
    ''' Set by a value reset or option change so that the next UpdateValues rewrites all three
    ''' fields, even a focused one, and is then cleared.
    ''' </summary>
    Dim IsWritten As Boolean
    Sub Create()

        If AppGuard.Current.Check(3316) Then
            Return
        End If

        AngX.SetCaption(AppGuard.Current.GetString(180720))
        AngY.SetCaption(AppGuard.Current.GetString(180734))
        AngZ.SetCaption(AppGuard.Current.GetString(180748))

        AngX.CreateTextBox(AppGuard.Current.GetString(180762), "")
        AngY.CreateTextBox(AppGuard.Current.GetString(180804), "")
        AngZ.CreateTextBox(AppGuard.Current.GetString(180846), "")

        AngX.ExpandCategory()

        AngX.AddOption(AppGuard.Current.GetString(180888), AppGuard.Current.GetString(180898))
        AngX.AddOption(AppGuard.Current.GetString(180908), AppGuard.Current.GetString(180914))
        AngX.AddOption(AppGuard.Current.GetString(180920), AppGuard.Current.GetString(180928))

        AngY.ExpandCategory()

        AngY.AddOption(AppGuard.Current.GetString(180936), AppGuard.Current.GetString(180946))
        AngY.AddOption(AppGuard.Current.GetString(180956), AppGuard.Current.GetString(180962))
        AngY.AddOption(AppGuard.Current.GetString(180968), AppGuard.Current.GetString(180976))

        AngZ.ExpandCategory()

        AngZ.AddOption(AppGuard.Current.GetString(180984), AppGuard.Current.GetString(180994))
        AngZ.AddOption(AppGuard.Current.GetString(181004), AppGuard.Current.GetString(181010))
        AngZ.AddOption(AppGuard.Current.GetString(181016), AppGuard.Current.GetString(181024))

    End Sub

    Private Sub Trig_ValueChanged(ByVal sender As Object, ByVal DefVal As Double, ByVal isDef As Boolean)

        If AppGuard.Current.Check(3320) Then
            Return
        End If

        ' Edits are dropped unless TimeTrack.CheckTimeTrack accepted the current index.
        If IsSel = True Then

            TTRC.CameraSelected = True

            Dim box As Squid.TextBox = CType(sender, Squid.TextBox)

            ' Set before the write so that the reset value shows even in the field that still has
            ' focus.
            IsWritten = True

            ' The whole rotation entry is replaced, not mutated: the changed axis gets the new
            ' value and the other two are copied from this snapshot.
            Dim currentpos As TimeTrackEntry = Triggers(index).Rotation

            Select Case box.Name
                Case AppGuard.Current.GetString(181032)
                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(CheckCache(currentpos.cameraAngleX, DefVal, isDef), currentpos.cameraAngleY, currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case AppGuard.Current.GetString(181044)

                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, CheckCache(currentpos.cameraAngleY, DefVal, isDef), currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case AppGuard.Current.GetString(181056)
                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, currentpos.cameraAngleY, CheckCache(currentpos.cameraAngleZ, DefVal, isDef))
                    c.Rotation = kf

            End Select

        End If


    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object)

        If AppGuard.Current.Check(3324) Then
            Return
        End If

        ' Typing does not set IsWritten, so the focused box is not rewritten under the cursor
        ' while the user types.
        If IsSel = True Then

            Dim currentpos As TimeTrackEntry = Triggers(index).Rotation

            Select Case CType(sender, Squid.TextBox).Name
                Case AppGuard.Current.GetString(181068)
                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(ParseDouble(CType(sender, Squid.TextBox).Text), currentpos.cameraAngleY, currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case AppGuard.Current.GetString(181080)

                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, ParseDouble(CType(sender, Squid.TextBox).Text), currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case AppGuard.Current.GetString(181092)
                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, currentpos.cameraAngleY, ParseDouble(CType(sender, Squid.TextBox).Text))
                    c.Rotation = kf

            End Select

        End If


    End Sub


    Public Property Index_() As Integer
        Get
            Return index
        End Get
        Set(ByVal value As Integer)
            index = value
            ' Changing the index re-runs the selection check, so a stale IsSel never guards the
            ' new keyframe.
            Update()
        End Set
    End Property

    Private Sub Update()
        CheckIsSel()
    End Sub

    Private Sub CheckIsSel()

        If TimeTrack.CheckTimeTrack(index) = True Then
            IsSel = True
        Else
            IsSel = False
        End If

    End Sub
    Public Overrides Sub UpdateValues()

        If AppGuard.Current.Check(3328) Then
            Return
        End If

        ' Rechecked on every refresh because the timeline selection can change without Index_
        ' being set.
        CheckIsSel()

        If IsSel = True Then

            Dim currentpos As TimeTrackEntry = Triggers(index).Rotation

            ' Focused fields are skipped so a display refresh does not overwrite text being typed,
            ' unless a written value must be shown.
            If Not AngX.IsFocused Or IsWritten Then
                AngX.Value = ValueFormat.ToDisplay(currentpos.cameraAngleX)
            End If
            If Not AngY.IsFocused Or IsWritten Then
                AngY.Value = ValueFormat.ToDisplay(currentpos.cameraAngleZ)
            End If
            If Not AngZ.IsFocused Or IsWritten Then
                AngZ.Value = ValueFormat.ToDisplay(currentpos.cameraAngleY)
            End If

            IsWritten = False

        End If

    End Sub

End Class
End Namespace
