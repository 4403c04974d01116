<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjNumerBut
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
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel()
        Me.CjNumeric1 = New dllEvrerel_cj.cjNumeric()
        Me.CjButton1 = New dllEvrerel_cj.cjButton()
        CType(Me.CjNumeric1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CjLabel1
        '
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.Location = New System.Drawing.Point(0, 4)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CjLabel1.Size = New System.Drawing.Size(96, 15)
        Me.CjLabel1.TabIndex = 8
        Me.CjLabel1.Text = "CjLabel1"
        '
        'CjNumeric1
        '
        Me.CjNumeric1.Location = New System.Drawing.Point(100, 0)
        Me.CjNumeric1.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.CjNumeric1.Minimum = New Decimal(New Integer() {2147483647, 0, 0, -2147483648})
        Me.CjNumeric1.Name = "CjNumeric1"
        Me.CjNumeric1.Size = New System.Drawing.Size(120, 21)
        Me.CjNumeric1.TabIndex = 9
        '
        'CjButton1
        '
        Me.CjButton1.Location = New System.Drawing.Point(224, 0)
        Me.CjButton1.Name = "CjButton1"
        Me.CjButton1.Size = New System.Drawing.Size(50, 23)
        Me.CjButton1.TabIndex = 10
        Me.CjButton1.Text = "计算"
        Me.CjButton1.UseVisualStyleBackColor = True
        '
        'cjNumerBut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.CjButton1)
        Me.Controls.Add(Me.CjNumeric1)
        Me.Controls.Add(Me.CjLabel1)
        Me.Name = "cjNumerBut"
        Me.Size = New System.Drawing.Size(274, 24)
        CType(Me.CjNumeric1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CjNumeric1 As dllEvrerel_cj.cjNumeric
    Public WithEvents CjButton1 As dllEvrerel_cj.cjButton
    Public WithEvents CjLabel1 As dllEvrerel_cj.cjLabel

End Class
