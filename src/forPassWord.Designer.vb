<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forPassWord
    Inherits for_Model1

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.texOldPWord = New dllEvrerel_cj.cjTextBox
        Me.CjLabel2 = New dllEvrerel_cj.cjLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.texUserName = New dllEvrerel_cj.cjTextBox
        Me.labUserName = New dllEvrerel_cj.cjLabel
        Me.texPassWord = New dllEvrerel_cj.cjTextBox
        Me.CjLabel3 = New dllEvrerel_cj.cjLabel
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(138, 174)
        '
        'cjLine1
        '
        Me.cjLine1.Location = New System.Drawing.Point(2, 160)
        Me.cjLine1.Size = New System.Drawing.Size(266, 2)
        '
        'butConfirm
        '
        Me.butConfirm.Enabled = False
        Me.butConfirm.Location = New System.Drawing.Point(57, 174)
        '
        'texOldPWord
        '
        Me.texOldPWord.Location = New System.Drawing.Point(80, 12)
        Me.texOldPWord.Name = "texOldPWord"
        Me.texOldPWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.texOldPWord.Size = New System.Drawing.Size(120, 21)
        Me.texOldPWord.TabIndex = 7
        '
        'CjLabel2
        '
        Me.CjLabel2.AutoSize = True
        Me.CjLabel2.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel2.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel2.Location = New System.Drawing.Point(23, 15)
        Me.CjLabel2.Name = "CjLabel2"
        Me.CjLabel2.Size = New System.Drawing.Size(41, 12)
        Me.CjLabel2.TabIndex = 6
        Me.CjLabel2.Text = "原密码"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(4, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(262, 2)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Label1"
        '
        'texUserName
        '
        Me.texUserName.Enabled = False
        Me.texUserName.Location = New System.Drawing.Point(80, 62)
        Me.texUserName.Name = "texUserName"
        Me.texUserName.Size = New System.Drawing.Size(120, 21)
        Me.texUserName.TabIndex = 10
        '
        'labUserName
        '
        Me.labUserName.AutoSize = True
        Me.labUserName.BackColor = System.Drawing.Color.Transparent
        Me.labUserName.ForeColor = System.Drawing.Color.DarkGreen
        Me.labUserName.Location = New System.Drawing.Point(23, 66)
        Me.labUserName.Name = "labUserName"
        Me.labUserName.Size = New System.Drawing.Size(53, 12)
        Me.labUserName.TabIndex = 9
        Me.labUserName.Text = "用户名称"
        '
        'texPassWord
        '
        Me.texPassWord.Enabled = False
        Me.texPassWord.Location = New System.Drawing.Point(80, 89)
        Me.texPassWord.Name = "texPassWord"
        Me.texPassWord.Size = New System.Drawing.Size(120, 21)
        Me.texPassWord.TabIndex = 12
        '
        'CjLabel3
        '
        Me.CjLabel3.AutoSize = True
        Me.CjLabel3.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel3.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel3.Location = New System.Drawing.Point(23, 93)
        Me.CjLabel3.Name = "CjLabel3"
        Me.CjLabel3.Size = New System.Drawing.Size(41, 12)
        Me.CjLabel3.TabIndex = 11
        Me.CjLabel3.Text = "新密码"
        '
        'forPassWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(270, 208)
        Me.Controls.Add(Me.texPassWord)
        Me.Controls.Add(Me.CjLabel3)
        Me.Controls.Add(Me.texUserName)
        Me.Controls.Add(Me.labUserName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.texOldPWord)
        Me.Controls.Add(Me.CjLabel2)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forPassWord"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "密码设置"
        Me.Controls.SetChildIndex(Me.cjLine1, 0)
        Me.Controls.SetChildIndex(Me.butConfirm, 0)
        Me.Controls.SetChildIndex(Me.butCancel, 0)
        Me.Controls.SetChildIndex(Me.CjLabel2, 0)
        Me.Controls.SetChildIndex(Me.texOldPWord, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.labUserName, 0)
        Me.Controls.SetChildIndex(Me.texUserName, 0)
        Me.Controls.SetChildIndex(Me.CjLabel3, 0)
        Me.Controls.SetChildIndex(Me.texPassWord, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents texOldPWord As dllEvrerel_cj.cjTextBox
    Friend WithEvents CjLabel2 As dllEvrerel_cj.cjLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labUserName As dllEvrerel_cj.cjLabel
    Friend WithEvents CjLabel3 As dllEvrerel_cj.cjLabel
    Public WithEvents texPassWord As dllEvrerel_cj.cjTextBox
    Public WithEvents texUserName As dllEvrerel_cj.cjTextBox
End Class
