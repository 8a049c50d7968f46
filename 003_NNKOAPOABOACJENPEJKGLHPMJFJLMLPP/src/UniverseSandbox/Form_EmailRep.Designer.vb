Namespace UniverseSandbox
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_EmailRep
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
        Me.components = New System.ComponentModel.Container
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.labMain = New System.Windows.Forms.Label
        Me.labHead = New System.Windows.Forms.Label
        Me.labBody = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.labDesc = New System.Windows.Forms.Label
        Me.labLink = New System.Windows.Forms.LinkLabel
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.labEmail = New System.Windows.Forms.Label
        Me.chkRestart = New System.Windows.Forms.CheckBox
        Me.lnkEmailManual = New System.Windows.Forms.LinkLabel
        Me.chkSafeMode = New System.Windows.Forms.CheckBox
        Me.chkAutoLoadSystem = New System.Windows.Forms.CheckBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.chkScreenshot = New System.Windows.Forms.CheckBox
        Me.lablinkView = New System.Windows.Forms.LinkLabel
        Me.lnkOptions = New System.Windows.Forms.LinkLabel
        Me.Panel1.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(203, 344)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(129, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "Leave Feedback"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(338, 344)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(115, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Close && Continue"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.picBox)
        Me.Panel1.Controls.Add(Me.labMain)
        Me.Panel1.Location = New System.Drawing.Point(-13, -11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(497, 78)
        Me.Panel1.TabIndex = 1
        '
        'picBox
        '
        Me.picBox.Location = New System.Drawing.Point(32, 28)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(32, 32)
        Me.picBox.TabIndex = 1
        Me.picBox.TabStop = False
        '
        'labMain
        '
        Me.labMain.AutoSize = True
        Me.labMain.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMain.Location = New System.Drawing.Point(70, 34)
        Me.labMain.Name = "labMain"
        Me.labMain.Size = New System.Drawing.Size(76, 20)
        Me.labMain.TabIndex = 0
        Me.labMain.Text = "Feedback"
        '
        'labHead
        '
        Me.labHead.AutoSize = True
        Me.labHead.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHead.Location = New System.Drawing.Point(20, 88)
        Me.labHead.Name = "labHead"
        Me.labHead.Size = New System.Drawing.Size(58, 13)
        Me.labHead.TabIndex = 2
        Me.labHead.Text = "Feedback"
        '
        'labBody
        '
        Me.labBody.AutoSize = True
        Me.labBody.Location = New System.Drawing.Point(20, 107)
        Me.labBody.Name = "labBody"
        Me.labBody.Size = New System.Drawing.Size(48, 13)
        Me.labBody.TabIndex = 3
        Me.labBody.Text = "Problem"
        '
        'txtDesc
        '
        Me.txtDesc.AcceptsReturn = True
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(23, 142)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(418, 71)
        Me.txtDesc.TabIndex = 1
        '
        'labDesc
        '
        Me.labDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labDesc.AutoSize = True
        Me.labDesc.Location = New System.Drawing.Point(20, 126)
        Me.labDesc.Name = "labDesc"
        Me.labDesc.Size = New System.Drawing.Size(49, 13)
        Me.labDesc.TabIndex = 5
        Me.labDesc.Text = "Comment"
        '
        'labLink
        '
        Me.labLink.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.labLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labLink.AutoSize = True
        Me.labLink.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labLink.Location = New System.Drawing.Point(20, 347)
        Me.labLink.Name = "labLink"
        Me.labLink.Size = New System.Drawing.Size(44, 13)
        Me.labLink.TabIndex = 6
        Me.labLink.TabStop = True
        Me.labLink.Text = "Privacy"
        Me.labLink.Visible = False
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(23, 235)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(160, 22)
        Me.txtEmail.TabIndex = 2
        '
        'labEmail
        '
        Me.labEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labEmail.AutoSize = True
        Me.labEmail.Location = New System.Drawing.Point(20, 219)
        Me.labEmail.Name = "labEmail"
        Me.labEmail.Size = New System.Drawing.Size(49, 13)
        Me.labEmail.TabIndex = 8
        Me.labEmail.Text = "E-mail ID"
        '
        'chkRestart
        '
        Me.chkRestart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRestart.AutoSize = True
        Me.chkRestart.Location = New System.Drawing.Point(23, 272)
        Me.chkRestart.Name = "chkRestart"
        Me.chkRestart.Size = New System.Drawing.Size(81, 17)
        Me.chkRestart.TabIndex = 5
        Me.chkRestart.Text = "Restart app."
        Me.chkRestart.UseVisualStyleBackColor = True
        Me.chkRestart.Visible = False
        '
        'lnkEmailManual
        '
        Me.lnkEmailManual.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.lnkEmailManual.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkEmailManual.AutoSize = True
        Me.lnkEmailManual.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkEmailManual.Location = New System.Drawing.Point(272, 324)
        Me.lnkEmailManual.Name = "lnkEmailManual"
        Me.lnkEmailManual.Size = New System.Drawing.Size(44, 13)
        Me.lnkEmailManual.TabIndex = 38
        Me.lnkEmailManual.TabStop = True
        Me.lnkEmailManual.Text = "Manual"
        '
        'chkSafeMode
        '
        Me.chkSafeMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSafeMode.AutoSize = True
        Me.chkSafeMode.Location = New System.Drawing.Point(23, 318)
        Me.chkSafeMode.Name = "chkSafeMode"
        Me.chkSafeMode.Size = New System.Drawing.Size(93, 17)
        Me.chkSafeMode.TabIndex = 39
        Me.chkSafeMode.Text = "Use Safe Mode"
        Me.chkSafeMode.UseVisualStyleBackColor = True
        Me.chkSafeMode.Visible = False
        '
        'chkAutoLoadSystem
        '
        Me.chkAutoLoadSystem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAutoLoadSystem.AutoSize = True
        Me.chkAutoLoadSystem.Location = New System.Drawing.Point(23, 295)
        Me.chkAutoLoadSystem.Name = "chkAutoLoadSystem"
        Me.chkAutoLoadSystem.Size = New System.Drawing.Size(124, 17)
        Me.chkAutoLoadSystem.TabIndex = 40
        Me.chkAutoLoadSystem.Text = "Start New Flythrough"
        Me.chkAutoLoadSystem.UseVisualStyleBackColor = True
        Me.chkAutoLoadSystem.Visible = False
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 250
        '
        'cmdOptions
        '
        Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOptions.Image = My.Resources.Resources.downarrow
        Me.cmdOptions.Location = New System.Drawing.Point(19, 344)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(25, 23)
        Me.cmdOptions.TabIndex = 41
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'chkScreenshot
        '
        Me.chkScreenshot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkScreenshot.AutoSize = True
        Me.chkScreenshot.Location = New System.Drawing.Point(251, 239)
        Me.chkScreenshot.Name = "chkScreenshot"
        Me.chkScreenshot.Size = New System.Drawing.Size(98, 17)
        Me.chkScreenshot.TabIndex = 42
        Me.chkScreenshot.Text = "Send Picture"
        Me.chkScreenshot.UseVisualStyleBackColor = True
        Me.chkScreenshot.Visible = False
        '
        'lablinkView
        '
        Me.lablinkView.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.lablinkView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lablinkView.AutoSize = True
        Me.lablinkView.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lablinkView.Location = New System.Drawing.Point(408, 240)
        Me.lablinkView.Name = "lablinkView"
        Me.lablinkView.Size = New System.Drawing.Size(53, 13)
        Me.lablinkView.TabIndex = 45
        Me.lablinkView.TabStop = True
        Me.lablinkView.Text = "View PIC"
        Me.lablinkView.Visible = False
        '
        'lnkOptions
        '
        Me.lnkOptions.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.lnkOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkOptions.AutoSize = True
        Me.lnkOptions.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkOptions.Location = New System.Drawing.Point(353, 349)
        Me.lnkOptions.Name = "lnkOptions"
        Me.lnkOptions.Size = New System.Drawing.Size(57, 13)
        Me.lnkOptions.TabIndex = 46
        Me.lnkOptions.TabStop = True
        Me.lnkOptions.Text = "Less >>"
        Me.lnkOptions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Form_EmailRep
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(465, 380)
        Me.Controls.Add(Me.lnkOptions)
        Me.Controls.Add(Me.lablinkView)
        Me.Controls.Add(Me.chkScreenshot)
        Me.Controls.Add(Me.cmdOptions)
        Me.Controls.Add(Me.chkAutoLoadSystem)
        Me.Controls.Add(Me.chkSafeMode)
        Me.Controls.Add(Me.lnkEmailManual)
        Me.Controls.Add(Me.chkRestart)
        Me.Controls.Add(Me.labEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.labLink)
        Me.Controls.Add(Me.labDesc)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.labBody)
        Me.Controls.Add(Me.labHead)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_EmailRep"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "pics"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labMain As System.Windows.Forms.Label
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents labHead As System.Windows.Forms.Label
    Friend WithEvents labBody As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents labDesc As System.Windows.Forms.Label
    Friend WithEvents labLink As System.Windows.Forms.LinkLabel
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents labEmail As System.Windows.Forms.Label
    Friend WithEvents chkRestart As System.Windows.Forms.CheckBox
    Friend WithEvents lnkEmailManual As System.Windows.Forms.LinkLabel
    Friend WithEvents chkSafeMode As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoLoadSystem As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents chkScreenshot As System.Windows.Forms.CheckBox
    Friend WithEvents lablinkView As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkOptions As System.Windows.Forms.LinkLabel

End Class
End Namespace
