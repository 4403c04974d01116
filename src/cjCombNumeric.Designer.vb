<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCombNumeric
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
        Me.CjNumeric1 = New dllEvrerel_cj.cjNumeric()
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox()
        CType(Me.CjNumeric1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CjNumeric1
        '
        Me.CjNumeric1.Location = New System.Drawing.Point(0, 0)
        Me.CjNumeric1.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.CjNumeric1.Minimum = New Decimal(New Integer() {2147483647, 0, 0, -2147483648})
        Me.CjNumeric1.Name = "CjNumeric1"
        Me.CjNumeric1.Size = New System.Drawing.Size(142, 21)
        Me.CjNumeric1.TabIndex = 6
        '
        'CjComboBox1
        '
        Me.CjComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(0, 0)
        Me.CjComboBox1.MaxDropDownItems = 12
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(160, 20)
        Me.CjComboBox1.TabIndex = 5
        '
        'cjCombNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CjNumeric1)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Name = "cjCombNumeric"
        Me.Size = New System.Drawing.Size(161, 24)
        CType(Me.CjNumeric1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Public WithEvents CjNumeric1 As dllEvrerel_cj.cjNumeric

End Class
