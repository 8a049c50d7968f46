Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents picBorder As System.Windows.Forms.PictureBox
    Friend WithEvents PicBox As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NBNDIFOLENMCPONEIKDFBCHHJFLIBAMBEEIH))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.picBorder = New System.Windows.Forms.PictureBox
        Me.PicBox = New System.Windows.Forms.PictureBox
        CType(Me.picBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picBorder
        '
        Me.picBorder.BackColor = System.Drawing.SystemColors.ControlDark
        Me.picBorder.Location = New System.Drawing.Point(84, 75)
        Me.picBorder.Name = "picBorder"
        Me.picBorder.Size = New System.Drawing.Size(78, 75)
        Me.picBorder.TabIndex = 1
        Me.picBorder.TabStop = False
        Me.picBorder.Visible = False
        '
        'PicBox
        '
        Me.PicBox.Image = CType(resources.GetObject("PicBox.Image"), System.Drawing.Image)
        Me.PicBox.Location = New System.Drawing.Point(84, 12)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(43, 42)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicBox.TabIndex = 2
        Me.PicBox.TabStop = False
        '
        'MyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(102, 99)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.picBorder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MyForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Welcome to Universe Sandbox ²!"
        CType(Me.picBorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
