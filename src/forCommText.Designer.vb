<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forCommText
    Inherits dllEvrerel_cj2.for_Mod1

    'Form 重写 Dispose，以清理组件列表。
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
        Me.CjTextBox1 = New dllEvrerel_cj.cjTextBox
        Me.CjLabel1 = New dllEvrerel_cj.cjLabel
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Panel1.Controls.Add(Me.CjTextBox1)
        Me.SpliForm.Panel1.Controls.Add(Me.CjLabel1)
        Me.SpliForm.Size = New System.Drawing.Size(364, 216)
        Me.SpliForm.SplitterDistance = 166
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(364, 46)
        Me.SpliBottom.SplitterDistance = 182
        '
        'CjTextBox1
        '
        Me.CjTextBox1.Location = New System.Drawing.Point(102, 21)
        Me.CjTextBox1.Name = "CjTextBox1"
        Me.CjTextBox1.Size = New System.Drawing.Size(220, 21)
        Me.CjTextBox1.TabIndex = 4
        '
        'CjLabel1
        '
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjLabel1.Location = New System.Drawing.Point(6, 25)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(90, 12)
        Me.CjLabel1.TabIndex = 3
        Me.CjLabel1.Text = "CjLabel1"
        Me.CjLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'forCommText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(364, 216)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forCommText"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "forCommText"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel1.PerformLayout()
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Public WithEvents CjTextBox1 As dllEvrerel_cj.cjTextBox
End Class
