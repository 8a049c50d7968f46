Namespace Tools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderCommentForm
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpArea = New System.Windows.Forms.GroupBox()
        Me.DropPanel = New System.Windows.Forms.Panel()
        Me.labdrag = New System.Windows.Forms.Label()
        Me.LinkShow = New System.Windows.Forms.LinkLabel()
        Me.LinkCreateCopy = New System.Windows.Forms.LinkLabel()
        Me.LinkOpenFolder = New System.Windows.Forms.LinkLabel()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.chkDate = New System.Windows.Forms.CheckBox()
        Me.grpArea.SuspendLayout()
        Me.DropPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpArea
        '
        Me.grpArea.Controls.Add(Me.DropPanel)
        Me.grpArea.Location = New System.Drawing.Point(12, 154)
        Me.grpArea.Name = "grpArea"
        Me.grpArea.Size = New System.Drawing.Size(158, 153)
        Me.grpArea.TabIndex = 0
        Me.grpArea.TabStop = False
        '
        'DropPanel
        '
        Me.DropPanel.AllowDrop = True
        Me.DropPanel.Controls.Add(Me.labdrag)
        Me.DropPanel.Location = New System.Drawing.Point(6, 12)
        Me.DropPanel.Name = "DropPanel"
        Me.DropPanel.Size = New System.Drawing.Size(146, 135)
        Me.DropPanel.TabIndex = 2
        '
        'labdrag
        '
        Me.labdrag.AutoSize = True
        Me.labdrag.Location = New System.Drawing.Point(8, 17)
        Me.labdrag.Name = "labdrag"
        Me.labdrag.Size = New System.Drawing.Size(39, 13)
        Me.labdrag.TabIndex = 0
        Me.labdrag.Text = "Перемести папки с комментариями сюда."
        '
        'LinkShow
        '
        Me.LinkShow.AutoSize = True
        Me.LinkShow.Location = New System.Drawing.Point(15, 21)
        Me.LinkShow.Name = "LinkShow"
        Me.LinkShow.Size = New System.Drawing.Size(34, 13)
        Me.LinkShow.TabIndex = 1
        Me.LinkShow.TabStop = True
        Me.LinkShow.Text = "Показать"
        '
        'LinkCreateCopy
        '
        Me.LinkCreateCopy.AutoSize = True
        Me.LinkCreateCopy.Location = New System.Drawing.Point(15, 109)
        Me.LinkCreateCopy.Name = "LinkCreateCopy"
        Me.LinkCreateCopy.Size = New System.Drawing.Size(38, 13)
        Me.LinkCreateCopy.TabIndex = 2
        Me.LinkCreateCopy.TabStop = True
        Me.LinkCreateCopy.Text = "Создать"
        '
        'LinkOpenFolder
        '
        Me.LinkOpenFolder.AutoSize = True
        Me.LinkOpenFolder.Location = New System.Drawing.Point(15, 62)
        Me.LinkOpenFolder.Name = "LinkOpenFolder"
        Me.LinkOpenFolder.Size = New System.Drawing.Size(33, 13)
        Me.LinkOpenFolder.TabIndex = 3
        Me.LinkOpenFolder.TabStop = True
        Me.LinkOpenFolder.Text = "Открыть"
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Location = New System.Drawing.Point(18, 318)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(75, 17)
        Me.chkDelete.TabIndex = 4
        Me.chkDelete.Text = "После выполнения удалить в корзину"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'chkDate
        '
        Me.chkDate.AutoSize = True
        Me.chkDate.Location = New System.Drawing.Point(18, 356)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(67, 17)
        Me.chkDate.TabIndex = 5
        Me.chkDate.Text = "Проверить совпадение дат."
        Me.chkDate.UseVisualStyleBackColor = True
        '
        'FolderCommentForm
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(182, 401)
        Me.Controls.Add(Me.chkDate)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.LinkOpenFolder)
        Me.Controls.Add(Me.LinkCreateCopy)
        Me.Controls.Add(Me.LinkShow)
        Me.Controls.Add(Me.grpArea)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FolderCommentForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Создать копию содержания папки"
        Me.grpArea.ResumeLayout(False)
        Me.DropPanel.ResumeLayout(False)
        Me.DropPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpArea As System.Windows.Forms.GroupBox
    Friend WithEvents LinkShow As System.Windows.Forms.LinkLabel
    Friend WithEvents DropPanel As System.Windows.Forms.Panel
    Friend WithEvents labdrag As System.Windows.Forms.Label
    Friend WithEvents LinkCreateCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkOpenFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
End Class
End Namespace
