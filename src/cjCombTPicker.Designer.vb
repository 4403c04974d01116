<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCombTPicker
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
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.CjComboBox1 = New dllEvrerel_cj.cjComboBox
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(166, 21)
        Me.DateTimePicker1.TabIndex = 3
        Me.DateTimePicker1.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'CjComboBox1
        '
        Me.CjComboBox1.FormattingEnabled = True
        Me.CjComboBox1.Location = New System.Drawing.Point(0, 0)
        Me.CjComboBox1.MaxDropDownItems = 12
        Me.CjComboBox1.Name = "CjComboBox1"
        Me.CjComboBox1.Size = New System.Drawing.Size(184, 20)
        Me.CjComboBox1.TabIndex = 4
        '
        'cjCombTPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.CjComboBox1)
        Me.Name = "cjCombTPicker"
        Me.Size = New System.Drawing.Size(185, 24)
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents CjComboBox1 As dllEvrerel_cj.cjComboBox
    Protected Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

End Class
