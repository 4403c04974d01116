<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjWjdj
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
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox
        Me.SuspendLayout()
        '
        'CjLabel1
        '
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.Location = New System.Drawing.Point(0, 4)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(96, 15)
        Me.CjLabel1.TabIndex = 0
        Me.CjLabel1.Text = "文件等级"
        Me.CjLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CjComboBox1
        '
        Me.CjComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(100, 0)
        Me.CjComboBox1.MaxDropDownItems = 12
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(120, 20)
        Me.CjComboBox1.TabIndex = 1
        '
        'cjWjdj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CjComboBox1)
        Me.Controls.Add(Me.CjLabel1)
        Me.Name = "cjWjdj"
        Me.Size = New System.Drawing.Size(223, 24)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Public WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox

End Class
