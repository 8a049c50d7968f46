Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
Partial Class FullScreenForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'f
        '
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Name = "f"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
