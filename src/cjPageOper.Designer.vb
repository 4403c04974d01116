<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjPageOper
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
        Me.components = New System.ComponentModel.Container()
        Me.labNote = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.comPageSele = New System.Windows.Forms.ComboBox()
        Me.butPre = New dllEvrerel_cj.cjButton()
        Me.butNex = New dllEvrerel_cj.cjButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'labNote
        '
        Me.labNote.AutoSize = True
        Me.labNote.Location = New System.Drawing.Point(4, 4)
        Me.labNote.Name = "labNote"
        Me.labNote.Size = New System.Drawing.Size(155, 12)
        Me.labNote.TabIndex = 0
        Me.labNote.Text = "每页 xx 行，共计 yyy 行，"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(0, 4)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(41, 12)
        Me.label1.TabIndex = 3
        Me.label1.Text = "当前页"
        '
        'comPageSele
        '
        Me.comPageSele.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comPageSele.FormattingEnabled = True
        Me.comPageSele.Location = New System.Drawing.Point(46, 0)
        Me.comPageSele.Name = "comPageSele"
        Me.comPageSele.Size = New System.Drawing.Size(51, 20)
        Me.comPageSele.TabIndex = 3
        Me.comPageSele.TabStop = False
        '
        'butPre
        '
        Me.butPre.Enabled = False
        Me.butPre.Image = My.Resources.Resources.PagePre
        Me.butPre.Location = New System.Drawing.Point(106, 0)
        Me.butPre.Name = "butPre"
        Me.butPre.Size = New System.Drawing.Size(21, 21)
        Me.butPre.TabIndex = 1
        Me.butPre.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butPre, "前一页")
        Me.butPre.UseVisualStyleBackColor = True
        '
        'butNex
        '
        Me.butNex.Enabled = False
        Me.butNex.Image = My.Resources.Resources.PageNex
        Me.butNex.Location = New System.Drawing.Point(126, 0)
        Me.butNex.Name = "butNex"
        Me.butNex.Size = New System.Drawing.Size(21, 21)
        Me.butNex.TabIndex = 2
        Me.butNex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butNex, "下一页")
        Me.butNex.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butNex)
        Me.Panel1.Controls.Add(Me.butPre)
        Me.Panel1.Controls.Add(Me.label1)
        Me.Panel1.Controls.Add(Me.comPageSele)
        Me.Panel1.Location = New System.Drawing.Point(161, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(150, 21)
        Me.Panel1.TabIndex = 13
        '
        'cjPageOper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.labNote)
        Me.Name = "cjPageOper"
        Me.Size = New System.Drawing.Size(320, 21)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labNote As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents comPageSele As System.Windows.Forms.ComboBox
    Friend WithEvents butPre As dllEvrerel_cj.cjButton
    Friend WithEvents butNex As dllEvrerel_cj.cjButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
