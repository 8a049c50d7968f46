' Edits the X, Y and Z rotation angles of one entry in Triggers, chosen through Index_. Create
' sets up three property fields, each with a caption, a text box and three options. Two handlers,
' one for value changes and one for text changes, rebuild that entry's Rotation as a new
' TimeTrackEntry: they replace the edited axis and copy the other two. Both act only while IsSel
' is true, and IsSel is recomputed from TimeTrack.CheckTimeTrack whenever Index_ is set and on
' every UpdateValues call. UpdateValues copies the stored angles back into the fields and uses
' IsWritten to decide whether a focused field may be overwritten.
Namespace TriggerComponents
Public Class CameraAngleFrame
Inherits PropertyFrame


    ''' <summary>
    ''' The handlers below have no Handles clause, so they tell the axes apart by the Name of the
    ''' sending text box, not by which field raised the event.
    ''' </summary>
    Public WithEvents AngX As PropertyField
    Public WithEvents AngY As PropertyField
    Public WithEvents AngZ As PropertyField


    ''' <summary>
    ''' Position in Triggers of the entry being edited. Set it through Index_ so that IsSel is
    ''' refreshed at the same time.
    ''' </summary>
    Dim index As Integer

    ''' <summary>
    ''' Holds the result of the last TimeTrack.CheckTimeTrack(index) check. Every read or write of
    ''' Triggers(index) in this class is gated on it.
    ''' </summary>
    Dim IsSel As Boolean

    ''' <summary>
    ''' Set by Trig_ValueChanged and cleared at the end of a selected UpdateValues pass. While set,
    ''' the next refresh overwrites even a focused field.
    ''' </summary>
    Dim IsWritten As Boolean
    ''' <summary>
    ''' Returns at once when the guard check is true. Otherwise each field is given its caption and
    ''' text box, then ExpandCategory is called before its three options are added.
    ''' </summary>
    Sub Create()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3316) Then
            Return
        End If

        AngX.SetCaption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180720))
        AngY.SetCaption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180734))
        AngZ.SetCaption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180748))

        AngX.CreateTextBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180762), "")
        AngY.CreateTextBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180804), "")
        AngZ.CreateTextBox(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180846), "")

        AngX.ExpandCategory()

        AngX.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180888), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180898))
        AngX.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180908), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180914))
        AngX.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180920), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180928))

        AngY.ExpandCategory()

        AngY.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180936), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180946))
        AngY.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180956), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180962))
        AngY.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180968), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180976))

        AngZ.ExpandCategory()

        AngZ.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180984), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(180994))
        AngZ.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181004), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181010))
        AngZ.AddOption(FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181016), FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181024))

    End Sub

    ''' <summary>
    ''' Casts sender to Squid.TextBox, so any other sender type throws. CameraSelected and IsWritten
    ''' are set before the name match, so a box name that matches none of the cases still sets both
    ''' flags but changes no angle.
    ''' </summary>
    Private Sub Trig_ValueChanged(ByVal sender As Object, ByVal DefVal As Double, ByVal isDef As Boolean)

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3320) Then
            Return
        End If

        If IsSel = True Then

            TTRC.CameraSelected = True

            Dim box As Squid.TextBox = CType(sender, Squid.TextBox)

            IsWritten = True

            ' The rotation is read once before the Select so that the two axes not being edited
            ' are copied unchanged into the new entry.
            Dim currentpos As TimeTrackEntry = Triggers(index).Rotation

            Select Case box.Name
                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181032)
                    Dim c As Cinematography = Triggers(index)
                    ' CheckCache receives the current X value together with DefVal and isDef, and
                    ' its result becomes the new X. Y and Z are carried over as they were.
                    Dim kf As New TimeTrackEntry(CheckCache(currentpos.cameraAngleX, DefVal, isDef), currentpos.cameraAngleY, currentpos.cameraAngleZ)
                    ' Rotation is replaced with a new entry rather than changed in place.
                    c.Rotation = kf

                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181044)

                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, CheckCache(currentpos.cameraAngleY, DefVal, isDef), currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181056)
                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, currentpos.cameraAngleY, CheckCache(currentpos.cameraAngleZ, DefVal, isDef))
                    c.Rotation = kf

            End Select

        End If


    End Sub

    ''' <summary>
    ''' Follows the same path as Trig_ValueChanged, but the new value comes from ParseDouble of the
    ''' box text. It leaves IsWritten alone, so UpdateValues will not overwrite the field the user
    ''' is typing in.
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As Object)

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3324) Then
            Return
        End If

        If IsSel = True Then

            Dim currentpos As TimeTrackEntry = Triggers(index).Rotation

            Select Case CType(sender, Squid.TextBox).Name
                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181068)
                    Dim c As Cinematography = Triggers(index)
                    ' Example: if the stored rotation is (10, 20, 30) and ParseDouble yields 5 for
                    ' the X box text, Rotation becomes (5, 20, 30).
                    Dim kf As New TimeTrackEntry(ParseDouble(CType(sender, Squid.TextBox).Text), currentpos.cameraAngleY, currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181080)

                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, ParseDouble(CType(sender, Squid.TextBox).Text), currentpos.cameraAngleZ)
                    c.Rotation = kf

                Case FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(181092)
                    Dim c As Cinematography = Triggers(index)
                    Dim kf As New TimeTrackEntry(currentpos.cameraAngleX, currentpos.cameraAngleY, ParseDouble(CType(sender, Squid.TextBox).Text))
                    c.Rotation = kf

            End Select

        End If


    End Sub


    ''' <summary>
    ''' The setter always re-runs the selection check, even when the value does not change.
    ''' </summary>
    Public Property Index_() As Integer
        Get
            Return index
        End Get
        Set(ByVal value As Integer)
            index = value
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
    ''' <summary>
    ''' Rechecks IsSel on every call, so the fields are only filled while TimeTrack.CheckTimeTrack
    ''' accepts the current index.
    ''' </summary>
    Public Overrides Sub UpdateValues()

        If FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(3328) Then
            Return
        End If

        CheckIsSel()

        If IsSel = True Then

            Dim currentpos As TimeTrackEntry = Triggers(index).Rotation

            ' Or does not short-circuit, so both operands are evaluated. A field is refreshed when
            ' it is not focused, or when a value change has just been written. Example: AngX is
            ' focused, the user is typing and IsWritten is false, so AngX keeps its text.
            If Not AngX.IsFocused Or IsWritten Then
                AngX.Value = ValueFormat.ToDisplay(currentpos.cameraAngleX)
            End If
            If Not AngY.IsFocused Or IsWritten Then
                AngY.Value = ValueFormat.ToDisplay(currentpos.cameraAngleY)
            End If
            If Not AngZ.IsFocused Or IsWritten Then
                AngZ.Value = ValueFormat.ToDisplay(currentpos.cameraAngleZ)
            End If

            ' Cleared only inside the selected branch. If IsSel is false, IsWritten stays set
            ' until the next selected pass.
            IsWritten = False

        End If

    End Sub

End Class
End Namespace
