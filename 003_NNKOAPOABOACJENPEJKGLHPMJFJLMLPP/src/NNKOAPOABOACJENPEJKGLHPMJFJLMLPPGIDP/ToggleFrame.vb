' A 40x30 frame with one icon child that switches between highlighted and normal states. A click
' on the icon raises OnActivate with the frame as sender and sets State to 5. Highlight and
' Dehighlight switch State between 5 and 0 and keep IsHighlighted in step. SetImage loads a
' texture into the icon and centres it.
Imports MTV3D65
Imports NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP.DBCAGHEIPCGHEJHBDBPNNFNEEHOKPDDEDBKB
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
''' <summary>
''' This class is a ready made control used to toggle states
''' </summary>
Public Class ToggleFrame
    Inherits Squid.Frame
    WithEvents _Icon As GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
    Public IsHighlighted As Boolean
    Public Event OnActivate(ByVal sender As Squid.Control)

    Public Sub New()
        FHIBBHPDKOEPMFOMCGFGDDEIPCDDMKJPJMAO.DPOJCCFPCNBMMNHCOJEOEEBIDKDKCEFFFPNO.FFONPNBGMIJMDAODBAAHICCFNGBDLKAFHBBP()
        _Icon = New GLOPAFJECAFBGCEOEMBLJBDAMMJDNNAKHPOK
        ' SetImage centres the icon against this size, so resizing later leaves the icon off
        ' centre until SetImage runs again.
        Me.Size = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF(40, 30)
        Me.Style = DFBAMFMMDHHNEDDIAGOOKDLJBLBDDPIIEEEC.EHPLILELGIKOPPDMAACHNPNCAFLGKOGGOKPK.GPIOONJLKBMHJKDDEPBFBBNPIJALEMMEKBBM.BMIIEENLCKOLNFPKJJHGIAFGIDLLEOPNPEHA
        IsHighlighted = False
        Me.Controls.Add(_Icon)
    End Sub
    Public Sub SetImage(ByVal TX As MMFCIJHLCFMPEHLLMJKJOBCOCKPJOADBCKFE)
        _Icon.NNMGCJLGFCKNIAMBCGFNEBAGPENMOIHFCIMG(TX, False)
        ' Centres using the icon's size after loading; a 20x20 icon in the 40x30 frame lands at
        ' (10, 5).
        _Icon.Position = AOGJJNDDGLNDDOOBEPIKIOKOHBIGAGGBGGDF((Me.Size.x - _Icon.Size.x) / 2, (Me.Size.y - _Icon.Size.y) / 2)
    End Sub
    Public ReadOnly Property GetIcon() As Squid.Control
        Get
            Return _Icon
        End Get
    End Property
    ''' <summary>
    ''' Switches events to be highlighted
    ''' </summary>
    Public Sub Highlight()
        _Icon.NFAJEDOJPDDBIFIJECPPHMDFKEMFFINHFMGF()
        IsHighlighted = True
        Me.State = CType(5, Squid.ControlState)
    End Sub
    ''' <summary>
    ''' Switches events to be normal. 
    ''' </summary>
    Public Sub Dehighlight()
        _Icon.CGMGNKLFJDNHDHJNGOGCNKLCPIIDEGPHPBLM()
        IsHighlighted = False
        Me.State = CType(0, Squid.ControlState)
    End Sub

    Private Sub _OC(ByVal c As Squid.Control) Handles _Icon.OnMouseClick
        RaiseEvent OnActivate(Me)
        ' IsHighlighted stays unchanged here, unlike Highlight, even though State becomes 5.
        Me.State = CType(5, Squid.ControlState)
    End Sub

End Class
End Namespace
