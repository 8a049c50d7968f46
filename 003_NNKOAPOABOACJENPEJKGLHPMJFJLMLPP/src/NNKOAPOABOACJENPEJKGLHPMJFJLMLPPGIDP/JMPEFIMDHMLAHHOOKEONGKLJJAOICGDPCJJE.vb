' The list of named entries of the add-body and file windows, under the names its callers use, on
' GroupList (which holds and highlights the rows).
Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    Public Class JMPEFIMDHMLAHHOOKEONGKLJJAOICGDPCJJE
        Inherits GroupList

        ' The row chosen.
        Public Event CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP(ByVal row As Squid.Control)

        Private Sub OnSelection() Handles Me.SelectionChanged
            RaiseEvent CDJNHCNOKBNNKBFPEJKLIPPELCDPAGEPNBEP(SelectedGroup)
        End Sub

        Public Sub HIFCKHAGLLJHHLPCJMOPDFECJMCNIMELJJHK(ByVal name As String, ByVal text As String)
            AddGroup(New GroupItem With {.GroupName = name, .Name = name, .Text = text})
        End Sub

        Public Sub PBLDFINPEMJLOCNCPDODKEFKCEHNBBNCKHOD()
            Clear()
        End Sub

        Public Function KEHGJOBOCAEHLFCBDECHHCDLKKOKAEHJPLIF() As Squid.Control
            Return SelectedGroup
        End Function

        ' The chosen row's name, "" when none is chosen.
        Public Function NODGBHJEOHCFKHGBDDEJGAHJDFNMLLPNAMAN() As String
            Return If(SelectedGroup Is Nothing, "", SelectedGroup.GroupName)
        End Function

        Public Sub GMOJOBOPIHCKIBIDHPPANLMCGGHCEBBBEFFA(ByVal name As String)
            SelectGroup(name)
        End Sub

        Public Sub OPOCCMCHPDKPNIEIMJBGMIIDIHEHHPMBBFJD(ByVal usable As Boolean)
            Enabled = usable
        End Sub

        ' A row named by its title (a pick is told apart by the row's name) with its text.
        Public Sub IONDIDBIAEPBJCOJHDOHBBFCMGIGJHMHGNHF(ByVal name As String, ByVal text As String)
            HIFCKHAGLLJHHLPCJMOPDFECJMCNIMELJJHK(name, text)
        End Sub

        ' Scrolls to a fraction of the list (0 = top).
        Public Sub NNBAPOGPMNFKFNBHHGFEJBFLGOCGDJOEKOEN(ByVal fraction As Single)
            BGAOEIFBCMAFDNCJJKCMMDDFBKCFMBJMHOAC(CInt(fraction * Content.Size.y) + Content.Position.y, True)
        End Sub

        Public Function EFNPECDHCAFGOKGCHIAEFECFHGCPNGDFMEGC(ByVal name As String) As Squid.Control
            For Each row As GroupItem In Content.Controls
                If row.GroupName = name Then Return row
            Next
            Return Nothing
        End Function

        ' Leaves no row chosen.
        Public Sub IHFFCICNKAEPGIHNKLNMKDIKOFPHKMDIPEFG()
            For Each row As GroupItem In Content.Controls
                row.Button.Checked = False
            Next
            SelectedGroup = Nothing
        End Sub
    End Class
End Namespace
