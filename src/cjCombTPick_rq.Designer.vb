<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCombTPick_rq
    Inherits cjCombTPicker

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
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel()
        Me.SuspendLayout()
        '
        'CjComboBox1
        '
        Me.CjComboBox1.Location = New System.Drawing.Point(100, 0)
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(100, 0)
        '
        'CjLabel1
        '
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(0, 4)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(96, 15)
        Me.CjLabel1.TabIndex = 5
        Me.CjLabel1.Text = "CjLabel1"
        Me.CjLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cjCombTPick_rq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.Controls.Add(Me.CjLabel1)
        Me.Name = "cjCombTPick_rq"
        Me.Size = New System.Drawing.Size(285, 24)
        Me.Controls.SetChildIndex(Me.CjComboBox1, 0)
        Me.Controls.SetChildIndex(Me.DateTimePicker1, 0)
        Me.Controls.SetChildIndex(Me.CjLabel1, 0)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
End Class
