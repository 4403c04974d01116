<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forCommMess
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
        Me.components = New System.ComponentModel.Container
        Me.CjEditBox1 = New dllEvrerel_cj.cjEditBox
        Me.CjCheckBox1 = New dllEvrerel_cj.cjCheckBox
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel1.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        '
        'SpliForm.Panel1
        '
        Me.SpliForm.Panel1.Controls.Add(Me.CjEditBox1)
        Me.SpliForm.Size = New System.Drawing.Size(417, 249)
        Me.SpliForm.SplitterDistance = 199
        '
        'SpliBottom
        '
        '
        'SpliBottom.Panel1
        '
        Me.SpliBottom.Panel1.Controls.Add(Me.CjCheckBox1)
        Me.SpliBottom.Size = New System.Drawing.Size(417, 46)
        Me.SpliBottom.SplitterDistance = 235
        '
        'CjEditBox1
        '
        Me.CjEditBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CjEditBox1.DetectUrls = False
        Me.CjEditBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CjEditBox1.Location = New System.Drawing.Point(0, 0)
        Me.CjEditBox1.Name = "CjEditBox1"
        Me.CjEditBox1.ReadOnly = True
        Me.CjEditBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.CjEditBox1.ShowSelectionMargin = True
        Me.CjEditBox1.Size = New System.Drawing.Size(417, 199)
        Me.CjEditBox1.TabIndex = 0
        Me.CjEditBox1.Text = ""
        '
        'CjCheckBox1
        '
        Me.CjCheckBox1.AutoSize = True
        Me.CjCheckBox1.Location = New System.Drawing.Point(12, 15)
        Me.CjCheckBox1.Name = "CjCheckBox1"
        Me.CjCheckBox1.Size = New System.Drawing.Size(90, 16)
        Me.CjCheckBox1.TabIndex = 0
        Me.CjCheckBox1.Text = "CjCheckBox1"
        Me.CjCheckBox1.UseVisualStyleBackColor = True
        Me.CjCheckBox1.Visible = False
        '
        'forCommMess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(417, 249)
        Me.HelpButton = False
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forCommMess"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel1.ResumeLayout(False)
        Me.SpliBottom.Panel1.PerformLayout()
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CjEditBox1 As dllEvrerel_cj.cjEditBox
    Public WithEvents CjCheckBox1 As dllEvrerel_cj.cjCheckBox

End Class
