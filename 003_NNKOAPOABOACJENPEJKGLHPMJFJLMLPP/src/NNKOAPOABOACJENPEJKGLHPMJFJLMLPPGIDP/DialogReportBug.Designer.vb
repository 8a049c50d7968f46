Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogReportBug
    Inherits Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogReportBug))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picBox = New System.Windows.Forms.PictureBox()
        Me.labMain = New System.Windows.Forms.Label()
        Me.labHead = New System.Windows.Forms.Label()
        Me.labBody = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.labDesc = New System.Windows.Forms.Label()
        Me.labLink = New System.Windows.Forms.LinkLabel()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.labEmail = New System.Windows.Forms.Label()
        Me.chkLogs = New System.Windows.Forms.CheckBox()
        Me.chkImage = New System.Windows.Forms.CheckBox()
        Me.labLinkImage = New System.Windows.Forms.LinkLabel()
        Me.Browse = New System.Windows.Forms.Button()
        Me.labLinkChange = New System.Windows.Forms.LinkLabel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lnkEmailManual = New System.Windows.Forms.LinkLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.chkScreenshot = New System.Windows.Forms.CheckBox()
        Me.lablinkView = New System.Windows.Forms.LinkLabel()
        Me.Panel1.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(250, 328)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(123, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "Send/Open email"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(379, 328)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(74, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "&Cancel"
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
        Me.labMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMain.Location = New System.Drawing.Point(70, 34)
        Me.labMain.Name = "labMain"
        Me.labMain.Size = New System.Drawing.Size(76, 20)
        Me.labMain.TabIndex = 0
        Me.labMain.Text = "Label1"
        '
        'labHead
        '
        Me.labHead.AutoSize = True
        Me.labHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHead.Location = New System.Drawing.Point(20, 88)
        Me.labHead.Name = "labHead"
        Me.labHead.Size = New System.Drawing.Size(58, 13)
        Me.labHead.TabIndex = 2
        Me.labHead.Text = "Description"
        '
        'labBody
        '
        Me.labBody.AutoSize = True
        Me.labBody.Location = New System.Drawing.Point(20, 116)
        Me.labBody.Name = "labBody"
        Me.labBody.Size = New System.Drawing.Size(48, 13)
        Me.labBody.TabIndex = 3
        Me.labBody.Text = "Label2"
        '
        'txtDesc
        '
        Me.txtDesc.AcceptsReturn = True
        Me.txtDesc.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(23, 105)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(418, 91)
        Me.txtDesc.TabIndex = 1
        '
        'labDesc
        '
        Me.labDesc.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labDesc.AutoSize = True
        Me.labDesc.Location = New System.Drawing.Point(20, 89)
        Me.labDesc.Name = "labDesc"
        Me.labDesc.Size = New System.Drawing.Size(49, 13)
        Me.labDesc.TabIndex = 5
        Me.labDesc.Text = "Describe:"
        '
        'labLink
        '
        Me.labLink.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.labLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labLink.AutoSize = True
        Me.labLink.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labLink.Location = New System.Drawing.Point(20, 332)
        Me.labLink.Name = "labLink"
        Me.labLink.Size = New System.Drawing.Size(44, 13)
        Me.labLink.TabIndex = 9
        Me.labLink.TabStop = True
        Me.labLink.Text = "LinkLabel2"
        Me.labLink.Visible = False
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(23, 219)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(160, 22)
        Me.txtEmail.TabIndex = 2
        '
        'labEmail
        '
        Me.labEmail.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.labEmail.AutoSize = True
        Me.labEmail.Location = New System.Drawing.Point(20, 203)
        Me.labEmail.Name = "labEmail"
        Me.labEmail.Size = New System.Drawing.Size(49, 13)
        Me.labEmail.TabIndex = 8
        Me.labEmail.Text = "Email (*):"
        '
        'chkLogs
        '
        Me.chkLogs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkLogs.AutoSize = True
        Me.chkLogs.Location = New System.Drawing.Point(23, 312)
        Me.chkLogs.Name = "chkLogs"
        Me.chkLogs.Size = New System.Drawing.Size(67, 17)
        Me.chkLogs.TabIndex = 8
        Me.chkLogs.Text = "Send logs"
        Me.chkLogs.UseVisualStyleBackColor = True
        Me.chkLogs.Visible = False
        '
        'chkImage
        '
        Me.chkImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkImage.AutoSize = True
        Me.chkImage.Location = New System.Drawing.Point(23, 260)
        Me.chkImage.Name = "chkImage"
        Me.chkImage.Size = New System.Drawing.Size(76, 17)
        Me.chkImage.TabIndex = 5
        Me.chkImage.Text = "System.jpg"
        Me.chkImage.UseVisualStyleBackColor = True
        Me.chkImage.Visible = False
        '
        'labLinkImage
        '
        Me.labLinkImage.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.labLinkImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labLinkImage.AutoSize = True
        Me.labLinkImage.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labLinkImage.Location = New System.Drawing.Point(20, 280)
        Me.labLinkImage.Name = "labLinkImage"
        Me.labLinkImage.Size = New System.Drawing.Size(64, 13)
        Me.labLinkImage.TabIndex = 6
        Me.labLinkImage.TabStop = True
        Me.labLinkImage.Text = "LinkLabel2"
        Me.labLinkImage.Visible = False
        '
        'Browse
        '
        Me.Browse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Browse.CausesValidation = False
        Me.Browse.Image = CType(resources.GetObject("Browse.Image"), System.Drawing.Image)
        Me.Browse.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Browse.Location = New System.Drawing.Point(411, 212)
        Me.Browse.Name = "Browse"
        Me.Browse.Size = New System.Drawing.Size(30, 28)
        Me.Browse.TabIndex = 36
        Me.Browse.Visible = False
        '
        'labLinkChange
        '
        Me.labLinkChange.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.labLinkChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labLinkChange.AutoSize = True
        Me.labLinkChange.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labLinkChange.Location = New System.Drawing.Point(130, 280)
        Me.labLinkChange.Name = "labLinkChange"
        Me.labLinkChange.Size = New System.Drawing.Size(53, 13)
        Me.labLinkChange.TabIndex = 7
        Me.labLinkChange.TabStop = True
        Me.labLinkChange.Text = "Change..."
        Me.labLinkChange.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "Dialog_Main"
        '
        'lnkEmailManual
        '
        Me.lnkEmailManual.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.lnkEmailManual.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkEmailManual.AutoSize = True
        Me.lnkEmailManual.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lnkEmailManual.Location = New System.Drawing.Point(253, 308)
        Me.lnkEmailManual.Name = "lnkEmailManual"
        Me.lnkEmailManual.Size = New System.Drawing.Size(44, 13)
        Me.lnkEmailManual.TabIndex = 37
        Me.lnkEmailManual.TabStop = True
        Me.lnkEmailManual.Text = "LinkLabel"
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 250
        '
        'cmdOptions
        '
        Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOptions.Image = My.Resources.Resources.downarrow
        Me.cmdOptions.Location = New System.Drawing.Point(19, 327)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(25, 23)
        Me.cmdOptions.TabIndex = 38
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'chkScreenshot
        '
        Me.chkScreenshot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkScreenshot.AutoSize = True
        Me.chkScreenshot.Location = New System.Drawing.Point(256, 223)
        Me.chkScreenshot.Name = "chkScreenshot"
        Me.chkScreenshot.Size = New System.Drawing.Size(98, 17)
        Me.chkScreenshot.TabIndex = 43
        Me.chkScreenshot.Text = "Attach image?"
        Me.chkScreenshot.UseVisualStyleBackColor = True
        Me.chkScreenshot.Visible = False
        '
        'lablinkView
        '
        Me.lablinkView.ActiveLinkColor = System.Drawing.SystemColors.WindowText
        Me.lablinkView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lablinkView.AutoSize = True
        Me.lablinkView.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lablinkView.Location = New System.Drawing.Point(414, 224)
        Me.lablinkView.Name = "lablinkView"
        Me.lablinkView.Size = New System.Drawing.Size(53, 13)
        Me.lablinkView.TabIndex = 44
        Me.lablinkView.TabStop = True
        Me.lablinkView.Text = "View it..."
        Me.lablinkView.Visible = False
        '
        'DialogReportBug
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(465, 364)
        Me.Controls.Add(Me.lablinkView)
        Me.Controls.Add(Me.chkScreenshot)
        Me.Controls.Add(Me.cmdOptions)
        Me.Controls.Add(Me.lnkEmailManual)
        Me.Controls.Add(Me.labLinkChange)
        Me.Controls.Add(Me.Browse)
        Me.Controls.Add(Me.labLinkImage)
        Me.Controls.Add(Me.chkImage)
        Me.Controls.Add(Me.chkLogs)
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
        Me.Name = "DialogReportBug"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report a Bug"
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
    Friend WithEvents chkLogs As System.Windows.Forms.CheckBox
    Friend WithEvents chkImage As System.Windows.Forms.CheckBox
    Friend WithEvents labLinkImage As System.Windows.Forms.LinkLabel
    Private WithEvents Browse As System.Windows.Forms.Button
    Friend WithEvents labLinkChange As System.Windows.Forms.LinkLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lnkEmailManual As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents chkScreenshot As System.Windows.Forms.CheckBox
    Friend WithEvents lablinkView As System.Windows.Forms.LinkLabel

End Class
End Namespace
