Namespace GOMGAOGEBALHFGCBMPMIBADKKMIILJDCKOCL
' Modal choice box: a caption, a text, an icon kind and one button per option; showing it returns the value of the option picked.
Public Class AKIGLKAIHHEHNAMCIKJENHLGHIIHJMOIANJA
    Private caption As String = ""
    Private text As String = ""
    Private kind As KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB
    Private ReadOnly options As New List(Of String())
    Private cancelValue As String = ""

    Public Sub DCLOLDBKCGLEOOGNKCBCCFHJNOIODAFBHDLN(ByVal value As String)
        caption = value
    End Sub

    Public Sub IOLJIFLLCDEMFOEIDEBPGKCPLPIHNAOAKHLJ(ByVal value As String)
        text = value
    End Sub

    Public Sub MOFOKHGAAKEEHJJOJKNGGAKHFHCCIBCGKEPJ(ByVal value As KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB)
        kind = value
    End Sub

    ' One option: its button label and the value returned for it; isCancel also answers a box closed without a choice.
    Public Sub ACMBHINJDNKNFLJKOKPJKBOMHKBPMDCLCANA(ByVal label As String, ByVal value As String, ByVal isCancel As Boolean)
        options.Add(New String() {label, value})
        If isCancel Then cancelValue = value
    End Sub

    Public Function GNDCPFEGDAGMIJCGPHJCBCMNIGNDNONDIHHM() As String
        Dim answer As String = cancelValue
        Using f As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
            Dim icon As Drawing.Icon = If(kind = KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB.Warning, Drawing.SystemIcons.Warning, If(kind = KNFPCFNKLPPMGBGDFCJNNGLJEENCNCJEAHLB.Question, Drawing.SystemIcons.Question, Drawing.SystemIcons.Information))
            Dim layout As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Padding = New Padding(10)}
            layout.Controls.Add(New PictureBox With {.Image = icon.ToBitmap(), .SizeMode = PictureBoxSizeMode.AutoSize})
            layout.Controls.Add(New Label With {.Text = text, .AutoSize = True, .MaximumSize = New Drawing.Size(480, 0)})
            Dim buttons As New FlowLayoutPanel With {.AutoSize = True}
            For Each o In options
                Dim b As New Button With {.Text = o(0), .AutoSize = True, .Tag = o(1)}
                AddHandler b.Click, Sub(s, e)
                                        answer = CStr(CType(s, Button).Tag)
                                        f.Close()
                                    End Sub
                buttons.Controls.Add(b)
            Next
            layout.Controls.Add(buttons)
            f.Controls.Add(layout)
            f.ShowDialog()
        End Using
        Return answer
    End Function
End Class
End Namespace
