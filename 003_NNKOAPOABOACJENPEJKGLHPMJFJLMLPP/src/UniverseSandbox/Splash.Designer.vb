Namespace UniverseSandbox
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Splash))
        Me.AutomaticUpdater1 = New wyDay.Controls.AutomaticUpdater()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        CType(Me.AutomaticUpdater1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AutomaticUpdater1
        '
        Me.AutomaticUpdater1.ContainerForm = Me
        Me.AutomaticUpdater1.GUID = "0041a8f2-9b36-4f2d-b442-fe7ec2b21b84"
        Me.AutomaticUpdater1.Location = New System.Drawing.Point(36, 179)
        Me.AutomaticUpdater1.Name = "AutomaticUpdater1"
        Me.AutomaticUpdater1.Size = New System.Drawing.Size(16, 16)
        Me.AutomaticUpdater1.TabIndex = 0
        Me.AutomaticUpdater1.UpdateType = wyDay.Controls.UpdateType.DoNothing
        Me.AutomaticUpdater1.wyUpdateCommandline = Nothing
        Me.AutomaticUpdater1.wyUpdateLocation = "updates.xml"
        '
        'PicBox
        '
        Me.PicBox.Image = My.Resources.Resources.ajax_loader
        Me.PicBox.Location = New System.Drawing.Point(177, 163)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(32, 32)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicBox.TabIndex = 3
        Me.PicBox.TabStop = False
        '
        'Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(252, 236)
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.AutomaticUpdater1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Universe Sandbox"
        CType(Me.AutomaticUpdater1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AutomaticUpdater1 As wyDay.Controls.AutomaticUpdater
    Friend WithEvents PicBox As System.Windows.Forms.PictureBox

End Class
End Namespace
