<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjSCondition_dj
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
        Me.CjPanel1 = New dllEvrerel_cj.cjPanel()
        Me.combWjdj2 = New dllEvrerel_cj.cjComboBox()
        Me.combWjdj1 = New dllEvrerel_cj.cjComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel()
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox()
        Me.CjPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CjPanel1
        '
        Me.CjPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CjPanel1.Controls.Add(Me.combWjdj2)
        Me.CjPanel1.Controls.Add(Me.combWjdj1)
        Me.CjPanel1.Controls.Add(Me.Label1)
        Me.CjPanel1.Location = New System.Drawing.Point(170, 0)
        Me.CjPanel1.Name = "CjPanel1"
        Me.CjPanel1.Size = New System.Drawing.Size(241, 23)
        Me.CjPanel1.TabIndex = 10
        '
        'combWjdj2
        '
        Me.combWjdj2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combWjdj2.FormattingEnabled = True
        Me.combWjdj2.Location = New System.Drawing.Point(127, 0)
        Me.combWjdj2.MaxDropDownItems = 12
        Me.combWjdj2.Name = "combWjdj2"
        Me.combWjdj2.Size = New System.Drawing.Size(110, 20)
        Me.combWjdj2.TabIndex = 8
        '
        'combWjdj1
        '
        Me.combWjdj1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combWjdj1.FormattingEnabled = True
        Me.combWjdj1.Location = New System.Drawing.Point(0, 0)
        Me.combWjdj1.MaxDropDownItems = 12
        Me.combWjdj1.Name = "combWjdj1"
        Me.combWjdj1.Size = New System.Drawing.Size(110, 20)
        Me.combWjdj1.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(110, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "～"
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.Location = New System.Drawing.Point(0, 5)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(29, 12)
        Me.CjLabel1.TabIndex = 8
        Me.CjLabel1.Text = "检索"
        '
        'CjComboBox1
        '
        Me.CjComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(35, 1)
        Me.CjComboBox1.MaxDropDownItems = 12
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(120, 20)
        Me.CjComboBox1.TabIndex = 9
        '
        'cjSCondition_dj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CjPanel1)
        Me.Controls.Add(Me.CjLabel1)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Name = "cjSCondition_dj"
        Me.Size = New System.Drawing.Size(421, 24)
        Me.CjPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CjPanel1 As dllEvrerel_cj.cjPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Public WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Public WithEvents combWjdj1 As dllEvrerel_cj.cjComboBox
    Public WithEvents combWjdj2 As dllEvrerel_cj.cjComboBox

End Class
