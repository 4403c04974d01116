<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forMsgBox
    Inherits for_Model1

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(forMsgBox))
        Me.CjEditBox1 = New dllEvrerel_cj.cjEditBox
        Me.checTsSet1 = New dllEvrerel_cj.cjCheckBox
        Me.checTsSet2 = New dllEvrerel_cj.cjCheckBox
        Me.SuspendLayout()
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(165, 254)
        Me.butCancel.Text = "关闭"
        '
        'cjLine1
        '
        Me.cjLine1.Location = New System.Drawing.Point(6, 239)
        Me.cjLine1.Size = New System.Drawing.Size(392, 2)
        '
        'butConfirm
        '
        Me.butConfirm.Location = New System.Drawing.Point(345, 254)
        Me.butConfirm.Visible = False
        '
        'CjEditBox1
        '
        Me.CjEditBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CjEditBox1.DetectUrls = False
        Me.CjEditBox1.ForeColor = System.Drawing.Color.DarkGreen
        Me.CjEditBox1.Location = New System.Drawing.Point(6, 12)
        Me.CjEditBox1.Name = "CjEditBox1"
        Me.CjEditBox1.ReadOnly = True
        Me.CjEditBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.CjEditBox1.ShowSelectionMargin = True
        Me.CjEditBox1.Size = New System.Drawing.Size(390, 160)
        Me.CjEditBox1.TabIndex = 6
        Me.CjEditBox1.Text = ""
        '
        'checTsSet1
        '
        Me.checTsSet1.AutoSize = True
        Me.checTsSet1.Location = New System.Drawing.Point(11, 192)
        Me.checTsSet1.Name = "checTsSet1"
        Me.checTsSet1.Size = New System.Drawing.Size(204, 16)
        Me.checTsSet1.TabIndex = 8
        Me.checTsSet1.Text = "在本次启动中不再显示此提示信息"
        Me.checTsSet1.UseVisualStyleBackColor = True
        '
        'checTsSet2
        '
        Me.checTsSet2.AutoSize = True
        Me.checTsSet2.Location = New System.Drawing.Point(11, 214)
        Me.checTsSet2.Name = "checTsSet2"
        Me.checTsSet2.Size = New System.Drawing.Size(108, 16)
        Me.checTsSet2.TabIndex = 9
        Me.checTsSet2.Text = "永久忽略此提示"
        Me.checTsSet2.UseVisualStyleBackColor = True
        '
        'forMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(404, 290)
        Me.Controls.Add(Me.checTsSet2)
        Me.Controls.Add(Me.checTsSet1)
        Me.Controls.Add(Me.CjEditBox1)
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "forMsgBox"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "小贴士"
        Me.Controls.SetChildIndex(Me.cjLine1, 0)
        Me.Controls.SetChildIndex(Me.butConfirm, 0)
        Me.Controls.SetChildIndex(Me.CjEditBox1, 0)
        Me.Controls.SetChildIndex(Me.butCancel, 0)
        Me.Controls.SetChildIndex(Me.checTsSet1, 0)
        Me.Controls.SetChildIndex(Me.checTsSet2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CjEditBox1 As dllEvrerel_cj.cjEditBox
    Public WithEvents checTsSet1 As dllEvrerel_cj.cjCheckBox
    Public WithEvents checTsSet2 As dllEvrerel_cj.cjCheckBox
End Class
