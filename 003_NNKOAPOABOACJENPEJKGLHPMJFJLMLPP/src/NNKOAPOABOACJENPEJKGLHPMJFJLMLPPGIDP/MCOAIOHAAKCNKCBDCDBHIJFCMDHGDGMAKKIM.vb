' A dropdown built on a button whose text shows the current choice, tracking the selected entry's
' id as its state. Clicking the button hands this control and its current text to
' JPIBJFGKEOOPJAMMMONNBLCAMOHENCAIEPKE. DropDownWindow_DropDown_IndexChanged takes a chosen item,
' stores its id, updates the text and raises the change event.
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Public Class MCOAIOHAAKCNKCBDCDBHIJFCMDHGDGMAKKIM : Inherits IJDEKDDGGBDCEEGELNAECPNKIFDEIIFPGCPA

    Private WithEvents _DoubleArrow As GuiImage
    Private WithEvents _Button As Squid.Button

    Public Event Custom_Dropdown_IndexChanged As Custom_Dropdown_IndexChanged_Handler
    ''' <summary>
    ''' Id of the selected entry, Nothing until one is chosen; SelectedItem looks it up again on
    ''' every read.
    ''' </summary>
    Private Custom_Dropdown_Selected As String

    Public Property Custom_Dropdown_Text() As String
        Get
            Return _Button.Text
        End Get
        Set(ByVal value As String)
            _Button.Text = value
        End Set
    End Property
    Public ReadOnly Property Custom_Dropdown_SelectedItem() As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
        Get
            ' With no selection a fresh empty item is returned rather than Nothing.
            If Custom_Dropdown_Selected Is Nothing Then
                Return New LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA
            End If
            Return AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF().MJABKAEHMLLOFHHLCPHMELOFCNKOCJLCAJCD(Custom_Dropdown_Selected)
        End Get
    End Property
    Public Sub Custom_Dropdown_Select_Item(id As String)
        ' An id that no entry has, or whose entry has an empty id field, is ignored, leaving text and selection
        ' as they were. Selecting from code never raises the change event.
        If Not AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF().MJABKAEHMLLOFHHLCPHMELOFCNKOCJLCAJCD(id)?.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA = "" Then
            _Button.Text = AGGMMNHEBBEALPCKGPELFKLEALCGDFKPIAMF().MJABKAEHMLLOFHHLCPHMELOFCNKOCJLCAJCD(id).KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK
            Custom_Dropdown_Selected = id
        End If
    End Sub

    Private Sub DropDownWindow_MouseClick(a As Squid.Control) Handles _Button.OnMouseClick
        JPIBJFGKEOOPJAMMMONNBLCAMOHENCAIEPKE(Me, False, _Button.Text)
    End Sub
    Private Sub DropDownWindow_DropDown_IndexChanged(item As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
        Custom_Dropdown_Selected = item.OOAKPOLIKEDPNAPLHFBFICFMDEHHKPPLPEPA
        ' Text is compared, not id: choosing another entry also labelled "Red" while "Red" shows
        ' stores the new id but raises no event.
        If Not (item.KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK.ToString = _Button.Text) Then
            _Button.Text = item.KBMIABNIMADKJKHGBPCGJNEMMIPOFLOOAFOK.ToString
            RaiseEvent Custom_Dropdown_IndexChanged(item)
        End If
        ' Runs whether or not the text changed.
        DFGODJIPDEHGCDOGKHBBHADAEGNFELEEFBML()
    End Sub

    Public Delegate Sub Custom_Dropdown_IndexChanged_Handler(item As LGPKJPFLGDKBLFAKNIJLBBFDJLBPCMKIEKHA)
End Class
End Namespace
