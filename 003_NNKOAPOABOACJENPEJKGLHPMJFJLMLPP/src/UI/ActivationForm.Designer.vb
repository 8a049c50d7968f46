Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivationForm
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
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        If Not FJBCBPIHPABINGEGJMOOOJNMBEGFOKPNLJOG.NIKDMDCFAHHOPMJLFLFJEMBCEFOCAKLIFLBN.IACFFOACCOKJCFDNOEHNPHCJCAFFDJKFDDMF(2628) Then
            Me.components = New System.ComponentModel.Container
            Me.OK_Button = New System.Windows.Forms.Button
            Me.Cancel_Button = New System.Windows.Forms.Button
            Me.Panel1 = New System.Windows.Forms.Panel
            Me.picBox = New System.Windows.Forms.PictureBox
            Me.labMain = New System.Windows.Forms.Label
            Me.labHead = New System.Windows.Forms.Label
            Me.labBody = New System.Windows.Forms.Label
            Me.txtEmail = New System.Windows.Forms.TextBox
            Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
            Me.labLink = New System.Windows.Forms.LinkLabel
            Me.chkLogs = New System.Windows.Forms.CheckBox
            Me.labEmail = New System.Windows.Forms.Label
            Me.labName = New System.Windows.Forms.Label
            Me.txtName = New System.Windows.Forms.TextBox
            Me.lnkBuy = New System.Windows.Forms.LinkLabel
            Me.labCode = New System.Windows.Forms.Label
            Me.txtCode = New System.Windows.Forms.TextBox
            Me.chkOwnLicense = New System.Windows.Forms.CheckBox
            Me.labCode2 = New System.Windows.Forms.Label
            Me.lnkWhere = New System.Windows.Forms.LinkLabel
            Me.cmdOptions = New System.Windows.Forms.Button
            Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
            Me.Timer = New System.Windows.Forms.Timer(Me.components)
            Me.ToolTipBallon = New System.Windows.Forms.ToolTip(Me.components)
            Me.TooltipTimer = New System.Windows.Forms.Timer(Me.components)
            Me.Panel1.SuspendLayout()
            CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'OK_Button
            '
            Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.OK_Button.Enabled = False
            Me.OK_Button.Location = New System.Drawing.Point(269, 350)
            Me.OK_Button.Name = "OK_Button"
            Me.OK_Button.Size = New System.Drawing.Size(104, 23)
            Me.OK_Button.TabIndex = 4
            Me.OK_Button.Text = "Submit Code"
            '
            'Cancel_Button
            '
            Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Cancel_Button.Location = New System.Drawing.Point(379, 350)
            Me.Cancel_Button.Name = "Cancel_Button"
            Me.Cancel_Button.Size = New System.Drawing.Size(74, 23)
            Me.Cancel_Button.TabIndex = 5
            Me.Cancel_Button.Text = "Cancel"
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
            Me.labMain.Text = "Welcome"
            '
            'labHead
            '
            Me.labHead.AutoSize = True
            Me.labHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labHead.Location = New System.Drawing.Point(20, 88)
            Me.labHead.Name = "labHead"
            Me.labHead.Size = New System.Drawing.Size(58, 13)
            Me.labHead.TabIndex = 2
            Me.labHead.Text = "New text"
            '
            'labBody
            '
            Me.labBody.AutoSize = True
            Me.labBody.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labBody.Location = New System.Drawing.Point(20, 89)
            Me.labBody.Name = "labBody"
            Me.labBody.Size = New System.Drawing.Size(99, 26)
            Me.labBody.TabIndex = 3
            Me.labBody.Text = "labBody"
            '
            'txtEmail
            '
            Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtEmail.Location = New System.Drawing.Point(213, 156)
            Me.txtEmail.Name = "txtEmail"
            Me.txtEmail.Size = New System.Drawing.Size(160, 22)
            Me.txtEmail.TabIndex = 2
            '
            'OpenFileDialog1
            '
            Me.OpenFileDialog1.FileName = "OpenFileDialog1"
            '
            'labLink
            '
            Me.labLink.ActiveLinkColor = System.Drawing.SystemColors.WindowText
            Me.labLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.labLink.AutoSize = True
            Me.labLink.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
            Me.labLink.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
            Me.labLink.Location = New System.Drawing.Point(20, 354)
            Me.labLink.Name = "labLink"
            Me.labLink.Size = New System.Drawing.Size(44, 13)
            Me.labLink.TabIndex = 7
            Me.labLink.TabStop = True
            Me.labLink.Text = "LinkLabel1"
            Me.labLink.Visible = False
            '
            'chkLogs
            '
            Me.chkLogs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.chkLogs.AutoSize = True
            Me.chkLogs.Location = New System.Drawing.Point(23, 334)
            Me.chkLogs.Name = "chkLogs"
            Me.chkLogs.Size = New System.Drawing.Size(67, 17)
            Me.chkLogs.TabIndex = 6
            Me.chkLogs.Text = "CheckBox2"
            Me.chkLogs.UseVisualStyleBackColor = True
            Me.chkLogs.Visible = False
            '
            'labEmail
            '
            Me.labEmail.AutoSize = True
            Me.labEmail.BackColor = System.Drawing.Color.Transparent
            Me.labEmail.Location = New System.Drawing.Point(210, 140)
            Me.labEmail.Name = "labEmail"
            Me.labEmail.Size = New System.Drawing.Size(49, 13)
            Me.labEmail.TabIndex = 11
            Me.labEmail.Text = "labEmail"
            '
            'labName
            '
            Me.labName.AutoSize = True
            Me.labName.BackColor = System.Drawing.Color.Transparent
            Me.labName.Location = New System.Drawing.Point(20, 140)
            Me.labName.Name = "labName"
            Me.labName.Size = New System.Drawing.Size(52, 13)
            Me.labName.TabIndex = 13
            Me.labName.Text = "labName"
            '
            'txtName
            '
            Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtName.Location = New System.Drawing.Point(23, 156)
            Me.txtName.Name = "txtName"
            Me.txtName.Size = New System.Drawing.Size(160, 22)
            Me.txtName.TabIndex = 1
            '
            'lnkBuy
            '
            Me.lnkBuy.ActiveLinkColor = System.Drawing.SystemColors.WindowText
            Me.lnkBuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.lnkBuy.AutoSize = True
            Me.lnkBuy.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
            Me.lnkBuy.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
            Me.lnkBuy.Location = New System.Drawing.Point(20, 301)
            Me.lnkBuy.Name = "lnkBuy"
            Me.lnkBuy.Size = New System.Drawing.Size(42, 13)
            Me.lnkBuy.TabIndex = 14
            Me.lnkBuy.TabStop = True
            Me.lnkBuy.Text = "LinkLabel1"
            '
            'labCode
            '
            Me.labCode.AutoSize = True
            Me.labCode.BackColor = System.Drawing.Color.Transparent
            Me.labCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labCode.Location = New System.Drawing.Point(20, 189)
            Me.labCode.Name = "labCode"
            Me.labCode.Size = New System.Drawing.Size(49, 13)
            Me.labCode.TabIndex = 16
            Me.labCode.Text = "labCode"
            '
            'txtCode
            '
            Me.txtCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.txtCode.Location = New System.Drawing.Point(23, 205)
            Me.txtCode.Name = "txtCode"
            Me.txtCode.Size = New System.Drawing.Size(350, 24)
            Me.txtCode.TabIndex = 3
            '
            'chkOwnLicense
            '
            Me.chkOwnLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.chkOwnLicense.AutoSize = True
            Me.chkOwnLicense.Location = New System.Drawing.Point(417, 163)
            Me.chkOwnLicense.Name = "chkOwnLicense"
            Me.chkOwnLicense.Size = New System.Drawing.Size(110, 17)
            Me.chkOwnLicense.TabIndex = 30
            Me.chkOwnLicense.Text = "I own a license"
            Me.chkOwnLicense.UseVisualStyleBackColor = True
            Me.chkOwnLicense.Visible = False
            '
            'labCode2
            '
            Me.labCode2.AutoSize = True
            Me.labCode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labCode2.ForeColor = System.Drawing.SystemColors.GrayText
            Me.labCode2.Location = New System.Drawing.Point(20, 234)
            Me.labCode2.Name = "labCode2"
            Me.labCode2.Size = New System.Drawing.Size(55, 13)
            Me.labCode2.TabIndex = 16
            Me.labCode2.Text = "labCode2"
            '
            'lnkWhere
            '
            Me.lnkWhere.ActiveLinkColor = System.Drawing.SystemColors.WindowText
            Me.lnkWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.lnkWhere.AutoSize = True
            Me.lnkWhere.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
            Me.lnkWhere.LinkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
            Me.lnkWhere.Location = New System.Drawing.Point(414, 290)
            Me.lnkWhere.Name = "lnkWhere"
            Me.lnkWhere.Size = New System.Drawing.Size(56, 13)
            Me.lnkWhere.TabIndex = 14
            Me.lnkWhere.TabStop = True
            Me.lnkWhere.Text = "LinkLabel1"
            '
            'cmdOptions
            '
            Me.cmdOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
            Me.cmdOptions.Image = My.Resources.Resources.downarrow
            Me.cmdOptions.Location = New System.Drawing.Point(19, 349)
            Me.cmdOptions.Name = "cmdOptions"
            Me.cmdOptions.Size = New System.Drawing.Size(25, 23)
            Me.cmdOptions.TabIndex = 31
            Me.cmdOptions.UseVisualStyleBackColor = True
            '
            'ToolTip
            '
            Me.ToolTip.AutomaticDelay = 250
            '
            'Timer
            '
            Me.Timer.Interval = 75
            '
            'ToolTipBallon
            '
            Me.ToolTipBallon.IsBalloon = True
            '
            'TooltipTimer
            '
            Me.TooltipTimer.Interval = 250
            '
            'ActivationForm
            '
            Me.AcceptButton = Me.OK_Button
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.Cancel_Button
            Me.ClientSize = New System.Drawing.Size(465, 386)
            Me.Controls.Add(Me.txtCode)
            Me.Controls.Add(Me.txtName)
            Me.Controls.Add(Me.txtEmail)
            Me.Controls.Add(Me.cmdOptions)
            Me.Controls.Add(Me.labCode2)
            Me.Controls.Add(Me.labCode)
            Me.Controls.Add(Me.lnkWhere)
            Me.Controls.Add(Me.lnkBuy)
            Me.Controls.Add(Me.labName)
            Me.Controls.Add(Me.labEmail)
            Me.Controls.Add(Me.chkOwnLicense)
            Me.Controls.Add(Me.chkLogs)
            Me.Controls.Add(Me.labLink)
            Me.Controls.Add(Me.labBody)
            Me.Controls.Add(Me.labHead)
            Me.Controls.Add(Me.OK_Button)
            Me.Controls.Add(Me.Panel1)
            Me.Controls.Add(Me.Cancel_Button)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "ActivationForm"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "About "
            Me.Panel1.ResumeLayout(False)
            Me.Panel1.PerformLayout()
            CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End If

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents labMain As System.Windows.Forms.Label
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents labHead As System.Windows.Forms.Label
    Friend WithEvents labBody As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents labLink As System.Windows.Forms.LinkLabel
    Friend WithEvents chkLogs As System.Windows.Forms.CheckBox
    Friend WithEvents labEmail As System.Windows.Forms.Label
    Friend WithEvents labName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lnkBuy As System.Windows.Forms.LinkLabel
    Friend WithEvents labCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents chkOwnLicense As System.Windows.Forms.CheckBox
    Friend WithEvents labCode2 As System.Windows.Forms.Label
    Friend WithEvents lnkWhere As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ToolTipBallon As System.Windows.Forms.ToolTip
    Friend WithEvents TooltipTimer As System.Windows.Forms.Timer

End Class
End Namespace
