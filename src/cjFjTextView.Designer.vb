<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjFjTextView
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cjFjTextView))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butPre = New dllEvrerel_cj.cjButton
        Me.butNex = New dllEvrerel_cj.cjButton
        Me.butMax = New dllEvrerel_cj.cjButton
        Me.butLjwj = New dllEvrerel_cj.cjButton
        Me.butFjMana = New dllEvrerel_cj.cjButton
        Me.radYl_txt = New dllEvrerel_cj.cjRadioButton
        Me.radYl_wj = New dllEvrerel_cj.cjRadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.labTitle = New dllEvrerel_cj.cjLabel
        Me.panRadi_preview = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.labFName = New System.Windows.Forms.Label
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.Panel1.SuspendLayout()
        Me.panRadi_preview.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 45)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(189, 54)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.Text = ""
        '
        'butPre
        '
        Me.butPre.Image = Global.dllEvrerel_cj2.My.Resources.Resources.PagePre
        Me.butPre.Location = New System.Drawing.Point(188, 0)
        Me.butPre.Name = "butPre"
        Me.butPre.Size = New System.Drawing.Size(21, 21)
        Me.butPre.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.butPre, "前一个")
        Me.butPre.UseVisualStyleBackColor = True
        Me.butPre.Visible = False
        '
        'butNex
        '
        Me.butNex.Image = Global.dllEvrerel_cj2.My.Resources.Resources.PageNex
        Me.butNex.Location = New System.Drawing.Point(209, 0)
        Me.butNex.Name = "butNex"
        Me.butNex.Size = New System.Drawing.Size(21, 21)
        Me.butNex.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.butNex, "下一个")
        Me.butNex.UseVisualStyleBackColor = True
        Me.butNex.Visible = False
        '
        'butMax
        '
        Me.butMax.Image = Global.dllEvrerel_cj2.My.Resources.Resources.A005_2
        Me.butMax.Location = New System.Drawing.Point(42, -1)
        Me.butMax.Name = "butMax"
        Me.butMax.Size = New System.Drawing.Size(21, 21)
        Me.butMax.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.butMax, "最大化预览窗")
        Me.butMax.UseVisualStyleBackColor = True
        '
        'butLjwj
        '
        Me.butLjwj.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.butLjwj.Image = Global.dllEvrerel_cj2.My.Resources.Resources.OpenFile
        Me.butLjwj.Location = New System.Drawing.Point(0, -1)
        Me.butLjwj.Name = "butLjwj"
        Me.butLjwj.Size = New System.Drawing.Size(21, 21)
        Me.butLjwj.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.butLjwj, "打开附件")
        Me.butLjwj.UseVisualStyleBackColor = True
        '
        'butFjMana
        '
        Me.butFjMana.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.butFjMana.Image = CType(resources.GetObject("butFjMana.Image"), System.Drawing.Image)
        Me.butFjMana.Location = New System.Drawing.Point(21, -1)
        Me.butFjMana.Name = "butFjMana"
        Me.butFjMana.Size = New System.Drawing.Size(21, 21)
        Me.butFjMana.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.butFjMana, "附件管理")
        Me.butFjMana.UseVisualStyleBackColor = True
        '
        'radYl_txt
        '
        Me.radYl_txt.AutoSize = True
        Me.radYl_txt.Checked = True
        Me.radYl_txt.Location = New System.Drawing.Point(3, 1)
        Me.radYl_txt.Name = "radYl_txt"
        Me.radYl_txt.Size = New System.Drawing.Size(47, 16)
        Me.radYl_txt.TabIndex = 13
        Me.radYl_txt.TabStop = True
        Me.radYl_txt.Text = "文本"
        Me.ToolTip1.SetToolTip(Me.radYl_txt, "文件的文本内容")
        Me.radYl_txt.UseVisualStyleBackColor = True
        '
        'radYl_wj
        '
        Me.radYl_wj.AutoSize = True
        Me.radYl_wj.Location = New System.Drawing.Point(54, 1)
        Me.radYl_wj.Name = "radYl_wj"
        Me.radYl_wj.Size = New System.Drawing.Size(47, 16)
        Me.radYl_wj.TabIndex = 14
        Me.radYl_wj.TabStop = True
        Me.radYl_wj.Text = "文件"
        Me.ToolTip1.SetToolTip(Me.radYl_wj, "文件预览")
        Me.radYl_wj.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.labTitle)
        Me.Panel1.Controls.Add(Me.panRadi_preview)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.butPre)
        Me.Panel1.Controls.Add(Me.butNex)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(308, 25)
        Me.Panel1.TabIndex = 9
        '
        'labTitle
        '
        Me.labTitle.AutoSize = True
        Me.labTitle.BackColor = System.Drawing.Color.Transparent
        Me.labTitle.ForeColor = System.Drawing.Color.DarkGreen
        Me.labTitle.Location = New System.Drawing.Point(3, 5)
        Me.labTitle.Name = "labTitle"
        Me.labTitle.Size = New System.Drawing.Size(53, 12)
        Me.labTitle.TabIndex = 12
        Me.labTitle.Text = "附件预览"
        '
        'panRadi_preview
        '
        Me.panRadi_preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRadi_preview.Controls.Add(Me.radYl_wj)
        Me.panRadi_preview.Controls.Add(Me.radYl_txt)
        Me.panRadi_preview.ForeColor = System.Drawing.Color.Black
        Me.panRadi_preview.Location = New System.Drawing.Point(60, 1)
        Me.panRadi_preview.Name = "panRadi_preview"
        Me.panRadi_preview.Size = New System.Drawing.Size(104, 20)
        Me.panRadi_preview.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.butLjwj)
        Me.Panel2.Controls.Add(Me.butFjMana)
        Me.Panel2.Controls.Add(Me.butMax)
        Me.Panel2.Location = New System.Drawing.Point(234, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(66, 21)
        Me.Panel2.TabIndex = 12
        '
        'PictureBox1
        '
        Me.PictureBox1.ImageLocation = ""
        Me.PictureBox1.Location = New System.Drawing.Point(0, 45)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(265, 114)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'labFName
        '
        Me.labFName.AutoSize = True
        Me.labFName.ForeColor = System.Drawing.Color.DarkGreen
        Me.labFName.Location = New System.Drawing.Point(3, 28)
        Me.labFName.Name = "labFName"
        Me.labFName.Size = New System.Drawing.Size(35, 12)
        Me.labFName.TabIndex = 11
        Me.labFName.Text = "Label"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(213, 45)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(95, 56)
        Me.WebBrowser1.TabIndex = 12
        Me.WebBrowser1.Visible = False
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'cjFjTextView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.labFName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "cjFjTextView"
        Me.Size = New System.Drawing.Size(311, 191)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panRadi_preview.ResumeLayout(False)
        Me.panRadi_preview.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butLjwj As dllEvrerel_cj.cjButton
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butNex As dllEvrerel_cj.cjButton
    Friend WithEvents butPre As dllEvrerel_cj.cjButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents butMax As dllEvrerel_cj.cjButton
    Public WithEvents butFjMana As dllEvrerel_cj.cjButton
    Friend WithEvents labFName As System.Windows.Forms.Label
    Friend WithEvents radYl_txt As dllEvrerel_cj.cjRadioButton
    Friend WithEvents radYl_wj As dllEvrerel_cj.cjRadioButton
    Friend WithEvents panRadi_preview As System.Windows.Forms.Panel
    Friend WithEvents labTitle As dllEvrerel_cj.cjLabel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser

End Class
