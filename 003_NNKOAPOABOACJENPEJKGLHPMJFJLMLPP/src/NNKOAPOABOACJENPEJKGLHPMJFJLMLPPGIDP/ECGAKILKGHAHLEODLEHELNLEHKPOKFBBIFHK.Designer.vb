Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ECGAKILKGHAHLEODLEHELNLEHKPOKFBBIFHK

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'co2dialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Name = "co2dialog"
        Me.Text = "CO2"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
