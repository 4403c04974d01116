<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class for_Model1
    Inherits System.Windows.Forms.Form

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
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip_Model1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butCancel = New dllEvrerel_cj.cjButton
        Me.cjLine1 = New System.Windows.Forms.Label
        Me.butConfirm = New dllEvrerel_cj.cjButton
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "SlwlHelp.chm"
        '
        'butCancel
        '
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(150, 234)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 23)
        Me.butCancel.TabIndex = 8
        Me.butCancel.Text = "取消"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'cjLine1
        '
        Me.cjLine1.BackColor = System.Drawing.Color.White
        Me.cjLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cjLine1.Enabled = False
        Me.cjLine1.Location = New System.Drawing.Point(7, 220)
        Me.cjLine1.Name = "cjLine1"
        Me.cjLine1.Size = New System.Drawing.Size(280, 2)
        Me.cjLine1.TabIndex = 6
        '
        'butConfirm
        '
        Me.butConfirm.Location = New System.Drawing.Point(69, 234)
        Me.butConfirm.Name = "butConfirm"
        Me.butConfirm.Size = New System.Drawing.Size(75, 23)
        Me.butConfirm.TabIndex = 7
        Me.butConfirm.Text = "确认"
        Me.butConfirm.UseVisualStyleBackColor = True
        '
        'for_Model1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 268)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.cjLine1)
        Me.Controls.Add(Me.butConfirm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "for_Model1"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "for_Model1"
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents butCancel As dllEvrerel_cj.cjButton
    Protected WithEvents cjLine1 As System.Windows.Forms.Label
    Protected WithEvents butConfirm As dllEvrerel_cj.cjButton
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Public WithEvents ToolTip_Model1 As System.Windows.Forms.ToolTip
End Class
