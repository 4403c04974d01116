<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forGetFName2
    Inherits for_Mod1

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.texTarget = New dllEvrerel_cj.cjTextBox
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
        Me.SpliForm.Panel1.Controls.Add(Me.texTarget)
        Me.SpliForm.Panel1.Controls.Add(Me.CjLabel1)
        Me.SpliForm.Size = New System.Drawing.Size(429, 148)
        Me.SpliForm.SplitterDistance = 98
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(429, 46)
        Me.SpliBottom.SplitterDistance = 247
        '
        'texTarget
        '
        Me.texTarget.Location = New System.Drawing.Point(69, 12)
        Me.texTarget.Name = "texTarget"
        Me.texTarget.Size = New System.Drawing.Size(307, 21)
        Me.texTarget.TabIndex = 9
        '
        'CjLabel1
        '
        Me.CjLabel1.AutoSize = True
        Me.CjLabel1.BackColor = System.Drawing.Color.Transparent
        Me.CjLabel1.Location = New System.Drawing.Point(10, 15)
        Me.CjLabel1.Name = "CjLabel1"
        Me.CjLabel1.Size = New System.Drawing.Size(53, 12)
        Me.CjLabel1.TabIndex = 8
        Me.CjLabel1.Text = "文件名称"
        '
        'forGetFName2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(429, 148)
        Me.HelpButton = False
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forGetFName2"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "改名"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel1.PerformLayout()
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CjLabel1 As dllEvrerel_cj.cjLabel
    Public WithEvents texTarget As dllEvrerel_cj.cjTextBox
End Class
