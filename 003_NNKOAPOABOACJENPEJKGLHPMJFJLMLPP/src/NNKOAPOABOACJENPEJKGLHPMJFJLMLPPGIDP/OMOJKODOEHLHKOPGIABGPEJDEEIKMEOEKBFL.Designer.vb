Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL
        Inherits MJNNJLKCILPNIEOGMGCGOIJFNABIOEBPHOHI

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If

            End If
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        'Required by the Windows Form Designer
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OMOJKODOEHLHKOPGIABGPEJDEEIKMEOEKBFL))
            Me.SuspendLayout()
            '
            'Form_Main
            '
            Me.AllowDrop = True
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(314, 208)
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.Name = "Form_Main"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Form_Main"
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
