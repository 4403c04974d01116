<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjSCondition_t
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CjPanel1 = New dllEvrerel_cj.cjPanel
        Me.CjCombTPicker2 = New dllEvrerel_cj2.cjCombTPicker
        Me.CjCombTPicker1 = New dllEvrerel_cj2.cjCombTPicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel
        Me.CjPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CjPanel1
        '
        Me.CjPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CjPanel1.Controls.Add(Me.CjCombTPicker2)
        Me.CjPanel1.Controls.Add(Me.CjCombTPicker1)
        Me.CjPanel1.Controls.Add(Me.Label1)
        Me.CjPanel1.Location = New System.Drawing.Point(170, 0)
        Me.CjPanel1.Name = "CjPanel1"
        Me.CjPanel1.Size = New System.Drawing.Size(241, 23)
        Me.CjPanel1.TabIndex = 4
        '
        'CjCombTPicker2
        '
        Me.CjCombTPicker2.BackColor = System.Drawing.Color.Transparent
        Me.CjCombTPicker2.Location = New System.Drawing.Point(127, -1)
        Me.CjCombTPicker2.Name = "CjCombTPicker2"
        Me.CjCombTPicker2.Size = New System.Drawing.Size(110, 23)
        Me.CjCombTPicker2.TabIndex = 7
        '
        'CjCombTPicker1
        '
        Me.CjCombTPicker1.BackColor = System.Drawing.Color.Transparent
        Me.CjCombTPicker1.Location = New System.Drawing.Point(0, -1)
        Me.CjCombTPicker1.Name = "CjCombTPicker1"
        Me.CjCombTPicker1.Size = New System.Drawing.Size(110, 23)
        Me.CjCombTPicker1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(110, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "～"
        '
        'CjComboBox1
        '
        Me.CjComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(35, 1)
        Me.CjComboBox1.MaxDropDownItems = 12
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(120, 20)
        Me.CjComboBox1.TabIndex = 3
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(0, 5)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(29, 12)
        Me.CjLabel1.TabIndex = 2
        Me.CjLabel1.Text = "检索"
        '
        'cjSCondition_t
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CjPanel1)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Controls.Add(Me.CjLabel1)
        Me.Name = "cjSCondition_t"
        Me.Size = New System.Drawing.Size(421, 24)
        Me.CjPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Friend WithEvents CjPanel1 As dllEvrerel_cj.cjPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Friend WithEvents CjCombTPicker2 As dllEvrerel_cj2.cjCombTPicker
    Friend WithEvents CjCombTPicker1 As dllEvrerel_cj2.cjCombTPicker

End Class
