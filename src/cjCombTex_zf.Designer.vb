<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCombTex_zf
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
        Me.CjTextBox1 = New dllEvrerel_cj.cjTextBox()
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel()
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox()
        Me.CjCheckBox1 = New dllEvrerel_cj.cjCheckBox()
        Me.SuspendLayout()
        '
        'CjTextBox1
        '
        Me.CjTextBox1.Location = New System.Drawing.Point(100, 0)
        Me.CjTextBox1.Name = "CjTextBox1"
        Me.CjTextBox1.Size = New System.Drawing.Size(266, 21)
        Me.CjTextBox1.TabIndex = 2
        '
        'CjLabel1
        '
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(0, 4)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CjLabel1.Size = New System.Drawing.Size(96, 15)
        Me.CjLabel1.TabIndex = 0
        Me.CjLabel1.Text = "CjLabel1"
        '
        'CjComboBox1
        '
        Me.CjComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(100, 0)
        Me.CjComboBox1.MaxDropDownItems = 18
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(284, 20)
        Me.CjComboBox1.TabIndex = 1
        '
        'CjCheckBox1
        '
        Me.CjCheckBox1.AutoSize = True
        Me.CjCheckBox1.Enabled = False
        Me.CjCheckBox1.Location = New System.Drawing.Point(170, 3)
        Me.CjCheckBox1.Name = "CjCheckBox1"
        Me.CjCheckBox1.Size = New System.Drawing.Size(42, 16)
        Me.CjCheckBox1.TabIndex = 6
        Me.CjCheckBox1.Text = "Not"
        Me.CjCheckBox1.UseVisualStyleBackColor = True
        Me.CjCheckBox1.Visible = False
        '
        'cjCombTex_zf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CjCheckBox1)
        Me.Controls.Add(Me.CjTextBox1)
        Me.Controls.Add(Me.CjLabel1)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Name = "cjCombTex_zf"
        Me.Size = New System.Drawing.Size(385, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Public WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Public WithEvents CjTextBox1 As dllEvrerel_cj.cjTextBox
    Public WithEvents CjCheckBox1 As dllEvrerel_cj.cjCheckBox
End Class
