' The shortcut file under the names the desktop-link code uses: target, working folder, arguments,
' description, icon file and index, window style, save.
Namespace OLEANCMGMIMMEJDNJIPCLEDBNINLACIAKMJL
    Public Class FCPPCGAJMBGELKONBDDOKLIHBENELFKFDNNC
        Inherits ShellLinks.ShellShortcut

        Public Sub New(ByVal filePath As String)
            MyBase.New(filePath)
        End Sub

        Public Sub PACICGGMPBHDMHOFHFDPPNDIDCIKHFEKEHLJ(ByVal value As String)
            Target = value
        End Sub

        Public Sub GJCBPHFDCPJGJCMAONOFFMECBJBFJGIMDHLJ(ByVal value As String)
            WorkingDirectory = value
        End Sub

        Public Sub FGLDCDLOGOIEFCAGAMDLPBPEEIBMHGIAEICO(ByVal value As String)
            Arguments = value
        End Sub

        Public Sub PMMCOHCGLHGGKPBGAEGDLMHPEOBPDPLHDJDG(ByVal value As String)
            Description = value
        End Sub

        Public Sub OGIPOCGMFGJIMOIEIOKPGKHNFABEEJFNJGML(ByVal value As String)
            IconPath = value
        End Sub

        Public Sub LHKBDLCCNCKOENAHHFKFHPFKEPKLGDBGHJOD(ByVal value As Integer)
            IconIndex = value
        End Sub

        Public Sub AIIGJBMMMPBIJMBPMCKNEHICMIJPDILDAFGE(ByVal value As ProcessWindowStyle)
            DisplayMode = value
        End Sub

        Public Sub FCKIFCEPFBIFEKINIIGIEHLEGDKONOFFKELJ()
            Save()
        End Sub
    End Class
End Namespace
