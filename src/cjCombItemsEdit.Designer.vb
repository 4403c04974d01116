Imports dllEvrerel_cj

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCombItemsEdit
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.butInsert = New dllEvrerel_cj.cjButton()
        Me.CjButton1 = New dllEvrerel_cj.cjButton()
        Me.butDel = New dllEvrerel_cj.cjButton()
        Me.butAdd = New dllEvrerel_cj.cjButton()
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox()
        Me.CjLabel3 = New dllEvrerel_cj.cjLabel()
        Me.SuspendLayout()
        '
        'butInsert
        '
        Me.butInsert.Location = New System.Drawing.Point(69, 40)
        Me.butInsert.Name = "butInsert"
        Me.butInsert.Size = New System.Drawing.Size(54, 21)
        Me.butInsert.TabIndex = 11
        Me.butInsert.Text = "插入"
        Me.butInsert.UseVisualStyleBackColor = True
        '
        'CjButton1
        '
        Me.CjButton1.Location = New System.Drawing.Point(246, 0)
        Me.CjButton1.Name = "CjButton1"
        Me.CjButton1.Size = New System.Drawing.Size(54, 23)
        Me.CjButton1.TabIndex = 10
        Me.CjButton1.Text = "编辑窗"
        Me.CjButton1.UseVisualStyleBackColor = True
        '
        'butDel
        '
        Me.butDel.Location = New System.Drawing.Point(177, 40)
        Me.butDel.Name = "butDel"
        Me.butDel.Size = New System.Drawing.Size(54, 21)
        Me.butDel.TabIndex = 9
        Me.butDel.Text = "删除"
        Me.butDel.UseVisualStyleBackColor = True
        '
        'butAdd
        '
        Me.butAdd.Location = New System.Drawing.Point(123, 40)
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(54, 21)
        Me.butAdd.TabIndex = 8
        Me.butAdd.Text = "添加"
        Me.butAdd.UseVisualStyleBackColor = True
        '
        'CjComboBox1
        '
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(59, 0)
        Me.CjComboBox1.MaxDropDownItems = 12
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(181, 20)
        Me.CjComboBox1.TabIndex = 7
        '
        'CjLabel3
        '
        Me.CjLabel3.AutoSize = True
        Me.CjLabel3.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel3.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel3.Location = New System.Drawing.Point(0, 3)
        Me.CjLabel3.Name = "CjLabel3"
        Me.CjLabel3.Size = New System.Drawing.Size(53, 12)
        Me.CjLabel3.TabIndex = 6
        Me.CjLabel3.Text = "初始值表"
        '
        'cjCombItemsEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.butInsert)
        Me.Controls.Add(Me.CjButton1)
        Me.Controls.Add(Me.butDel)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Controls.Add(Me.CjLabel3)
        Me.Name = "cjZdCombEdit"
        Me.Size = New System.Drawing.Size(306, 65)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butInsert As dllEvrerel_cj.cjButton
    Friend WithEvents CjButton1 As dllEvrerel_cj.cjButton
    Friend WithEvents butDel As dllEvrerel_cj.cjButton
    Friend WithEvents butAdd As dllEvrerel_cj.cjButton
    Friend WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Friend WithEvents CjLabel3 As dllEvrerel_cj.cjLabel

End Class
