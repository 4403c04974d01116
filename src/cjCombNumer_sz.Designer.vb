<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCombNumer_sz
    Inherits cjCombNumeric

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
        CType(Me.CjNumeric1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CjComboBox1
        '
        Me.CjComboBox1.Location = New System.Drawing.Point(100, 0)
        '
        'CjNumeric1
        '
        Me.CjNumeric1.Location = New System.Drawing.Point(100, 0)
        '
        'CjLabel1
        '
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(0, 4)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CjLabel1.Size = New System.Drawing.Size(96, 15)
        Me.CjLabel1.TabIndex = 7
        Me.CjLabel1.Text = "CjLabel1"
        '
        'cjCombNumer_sz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.Controls.Add(Me.CjLabel1)
        Me.Name = "cjCombNumer_sz"
        Me.Size = New System.Drawing.Size(261, 24)
        Me.Controls.SetChildIndex(Me.CjComboBox1, 0)
        Me.Controls.SetChildIndex(Me.CjNumeric1, 0)
        Me.Controls.SetChildIndex(Me.CjLabel1, 0)
        CType(Me.CjNumeric1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CjLabel1 As dllEvrerel_cj.cjLabel

End Class
