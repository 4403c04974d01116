<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forTxtEdit
    Inherits for_Mod1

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
    '不能使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.TM1File = New System.Windows.Forms.ToolStripMenuItem
        Me.M1Open = New System.Windows.Forms.ToolStripMenuItem
        Me.M1SaveOther = New System.Windows.Forms.ToolStripMenuItem
        Me.TM2Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.TexStrEdit = New dllEvrerel_cj.cjEditBox
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        '
        'SpliForm.Panel1
        '
        Me.SpliForm.Panel1.Controls.Add(Me.TexStrEdit)
        Me.SpliForm.Panel1.Controls.Add(Me.MenuStrip1)
        Me.SpliForm.Size = New System.Drawing.Size(572, 426)
        Me.SpliForm.SplitterDistance = 376
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(572, 46)
        Me.SpliBottom.SplitterDistance = 390
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TM1File, Me.TM2Edit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(572, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'TM1File
        '
        Me.TM1File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M1Open, Me.M1SaveOther})
        Me.TM1File.Name = "TM1File"
        Me.TM1File.Size = New System.Drawing.Size(41, 20)
        Me.TM1File.Text = "文件"
        '
        'M1Open
        '
        Me.M1Open.Name = "M1Open"
        Me.M1Open.Size = New System.Drawing.Size(106, 22)
        Me.M1Open.Text = "打开"
        '
        'M1SaveOther
        '
        Me.M1SaveOther.Name = "M1SaveOther"
        Me.M1SaveOther.Size = New System.Drawing.Size(106, 22)
        Me.M1SaveOther.Text = "另存为"
        '
        'TM2Edit
        '
        Me.TM2Edit.Name = "TM2Edit"
        Me.TM2Edit.Size = New System.Drawing.Size(41, 20)
        Me.TM2Edit.Text = "编辑"
        '
        'TexStrEdit
        '
        Me.TexStrEdit.DetectUrls = False
        Me.TexStrEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TexStrEdit.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.TexStrEdit.Location = New System.Drawing.Point(0, 24)
        Me.TexStrEdit.Name = "TexStrEdit"
        Me.TexStrEdit.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.TexStrEdit.ShowSelectionMargin = True
        Me.TexStrEdit.Size = New System.Drawing.Size(572, 352)
        Me.TexStrEdit.TabIndex = 3
        Me.TexStrEdit.Text = ""
        '
        'forTxtEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(572, 426)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.MaximizeBox = True
        Me.Name = "forTxtEdit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "文本编辑窗"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel1.PerformLayout()
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TM1File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M1Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M1SaveOther As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TexStrEdit As dllEvrerel_cj.cjEditBox
    Friend WithEvents TM2Edit As System.Windows.Forms.ToolStripMenuItem
End Class
