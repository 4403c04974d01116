<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjSCondition
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox()
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel()
        Me.cheIncluBz = New dllEvrerel_cj.cjCheckBox()
        Me.cheIncluFj = New dllEvrerel_cj.cjCheckBox()
        Me.cheIncluZd = New dllEvrerel_cj.cjCheckBox()
        Me.SuspendLayout()
        '
        'CjComboBox1
        '
        Me.CjComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(38, 3)
        Me.CjComboBox1.MaxDropDownItems = 18
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(150, 20)
        Me.CjComboBox1.TabIndex = 1
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(3, 7)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(29, 12)
        Me.CjLabel1.TabIndex = 0
        Me.CjLabel1.Text = "范围"
        '
        'cheIncluBz
        '
        Me.cheIncluBz.AutoSize = True
        Me.cheIncluBz.Checked = True
        Me.cheIncluBz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cheIncluBz.Location = New System.Drawing.Point(257, 6)
        Me.cheIncluBz.Name = "cheIncluBz"
        Me.cheIncluBz.Size = New System.Drawing.Size(48, 16)
        Me.cheIncluBz.TabIndex = 2
        Me.cheIncluBz.Text = "备注"
        Me.cheIncluBz.UseVisualStyleBackColor = True
        '
        'cheIncluFj
        '
        Me.cheIncluFj.AutoSize = True
        Me.cheIncluFj.Checked = True
        Me.cheIncluFj.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cheIncluFj.Location = New System.Drawing.Point(311, 6)
        Me.cheIncluFj.Name = "cheIncluFj"
        Me.cheIncluFj.Size = New System.Drawing.Size(48, 16)
        Me.cheIncluFj.TabIndex = 3
        Me.cheIncluFj.Text = "附件"
        Me.cheIncluFj.UseVisualStyleBackColor = True
        '
        'cheIncluZd
        '
        Me.cheIncluZd.AutoSize = True
        Me.cheIncluZd.Checked = True
        Me.cheIncluZd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cheIncluZd.Location = New System.Drawing.Point(203, 6)
        Me.cheIncluZd.Name = "cheIncluZd"
        Me.cheIncluZd.Size = New System.Drawing.Size(48, 16)
        Me.cheIncluZd.TabIndex = 4
        Me.cheIncluZd.Text = "字段"
        Me.cheIncluZd.UseVisualStyleBackColor = True
        '
        'cjSCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Controls.Add(Me.cheIncluZd)
        Me.Controls.Add(Me.cheIncluFj)
        Me.Controls.Add(Me.cheIncluBz)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Controls.Add(Me.CjLabel1)
        Me.Name = "cjSCondition"
        Me.Size = New System.Drawing.Size(515, 58)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Friend WithEvents cheIncluBz As dllEvrerel_cj.cjCheckBox
    Friend WithEvents cheIncluFj As dllEvrerel_cj.cjCheckBox
    Public WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Friend WithEvents cheIncluZd As dllEvrerel_cj.cjCheckBox

End Class
