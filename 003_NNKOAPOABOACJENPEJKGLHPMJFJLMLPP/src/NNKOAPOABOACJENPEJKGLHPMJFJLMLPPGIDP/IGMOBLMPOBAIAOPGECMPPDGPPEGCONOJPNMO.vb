' Pairs a Squid.Label with a checkbox control so that pointing at, pressing and clicking the label
' drive the checkbox's appearance and its checked value. The checkbox's change event is raised
' again from this class, so listeners subscribe here. Resize gives the label the width left beside
' a 20-pixel box and centres that box vertically.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Public Class IGMOBLMPOBAIAOPGECMPPDGPPEGCONOJPNMO
    Inherits IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA

    Private WithEvents _CheckBox As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
    Private WithEvents _Label As Squid.Label
    Private _IsSquid As Boolean
    Public Event JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC(ByVal sender As Squid.Control)
#Region "Public Functions"
    ''' <summary>
    ''' Hands the same two strings to one helper twice, once for the label and once for the
    ''' checkbox, so both receive the text.
    ''' </summary>
    Public Sub SetText(ByVal Str As String, Optional ByVal Str2 As String = "")
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Me._Label, Str, Str2)
        DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.DPBBODAJAGMFOOJFCKBFDKJKIGNKHDNOOEEM.IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(Me._CheckBox, Str, Str2)
    End Sub
    ''' <summary>
    ''' Makes the label a 20 by 20 area raised 10 pixels, gives it fixed text from a numbered
    ''' lookup, then applies a setting to the checkbox.
    ''' </summary>
    Public Sub MakeSquid()
        _IsSquid = True
        Me._Label.Text = FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.KHKGBNIEPCHFEFFHBPONDNMJPGMNAAIBKEOL(136754)
        Me._Label.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, -10)
        Me._Label.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(20, 20)
        Me._CheckBox.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.ACEHAONMKHNJDEMEFOAKFAFKPEJKAHOPHODP)

    End Sub
    Public Sub SetChecked(ByVal n As Boolean)
        Me._CheckBox.AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(n)
    End Sub
    Public Sub WrapText()
        Me._Label.TextWrap = True
    End Sub
#End Region

    ''' <summary>
    ''' Re-raising with the inner sender passes that control on to handlers unchanged.
    ''' </summary>
    Public Sub _CheckBox_CheckChanged(ByVal sender As Squid.Control) Handles _CheckBox.JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC
        RaiseEvent JGPFADOBLBHENBOKLBLNNIMBBFCGOKNJPPDC(sender)
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Uses the same checkbox call as SetChecked, but the Checked setter uses a different call, so
    ''' the two setters may not behave the same.
    ''' </summary>
    Public WriteOnly Property Value As Boolean
        Set(ByVal value As Boolean)
            Me._CheckBox.AFPBHFDFFNKAHBOIINIILNLEJPOGJBMGGOCB(value)
        End Set
    End Property

    Public Property Checked As Boolean
        Get
            Return Me._CheckBox.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP()
        End Get
        Set(ByVal value As Boolean)
            Me._CheckBox.POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(value)
        End Set
    End Property

#Region "Label"
    Public Property TextLabel As String
        Get
            Return Me._Label.Text
        End Get
        Set(ByVal value As String)
            Me._Label.Text = value
        End Set
    End Property
#End Region

#End Region

    ''' <summary>
    ''' The label's width is the control's width minus 20, and the box's top is at (height - 20) /
    ''' 2. A height of 30 gives 5; a height of 25 gives 2.5, which CInt rounds to 2 (half to even).
    ''' </summary>
    Private Sub Resize(ByVal sender As Object)
        Me._Label.Size = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(Me.Size.x - 20, Me.Size.y)
        Me._CheckBox.Position = DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB.AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(0, CInt((Me.Size.y - 20) / 2))
    End Sub

#Region "EVENTS"

    Private Sub _Labeled_OnMouseClick(ByVal sender As Squid.Control) Handles _Label.OnMouseClick
        ' Toggles through the same call as the Checked setter, then reads the new value to pick a
        ' hover look, since the pointer is still over the label.
        Me._CheckBox.POBFNKBEEIEKOEDPGNFNGEANOPDCCELCMEAF(Not Me._CheckBox.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP())
        If Me._CheckBox.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP() Then
            Me._CheckBox.State = Squid.ControlState.MouseOverChecked
        Else
            Me._CheckBox.State = Squid.ControlState.MouseOver
        End If
    End Sub

    Private Sub _Labeled_OnMouseEnter(ByVal sender As Squid.Control) Handles _Label.OnMouseEnter
        ' NoEvents stays set until the pointer leaves the label.
        Me._CheckBox.NoEvents = True 'When you mouse over the Label it doesn't spaz
        If Me._CheckBox.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP() Then
            Me._CheckBox.State = Squid.ControlState.MouseOverChecked
        Else
            Me._CheckBox.State = Squid.ControlState.MouseOver
        End If
    End Sub
    Private Sub _Labeled_OnMouseLeave(ByVal sender As Squid.Control) Handles _Label.OnMouseLeave
        Me._CheckBox.NoEvents = False
    End Sub
#Region "Clicks"
    ''' <summary>
    ''' Shows the checkbox's pressed look, choosing the checked or unchecked variant from its
    ''' current value.
    ''' </summary>
    Private Sub _Labeled_OnMousePress(ByVal sender As Squid.Control) Handles _Label.OnMousePress
        If Me._CheckBox.AIBACHBKONGGJNJGLLLMCAGFDPDIDMPIMDBP() Then
            Me._CheckBox.State = Squid.ControlState.MouseDownChecked
        Else
            Me._CheckBox.State = Squid.ControlState.MouseDown
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
