<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjTreeItemsEdit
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
        Me.SpliForm1 = New System.Windows.Forms.SplitContainer
        Me.panButs = New System.Windows.Forms.Panel
        Me.butTxtEdit = New dllEvrerel_cj.cjButton
        Me.butDelete = New dllEvrerel_cj.cjButton
        Me.butRename = New dllEvrerel_cj.cjButton
        Me.butAdd_2 = New dllEvrerel_cj.cjButton
        Me.butAdd_1 = New dllEvrerel_cj.cjButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.SpliForm1.Panel1.SuspendLayout()
        Me.SpliForm1.Panel2.SuspendLayout()
        Me.SpliForm1.SuspendLayout()
        Me.panButs.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm1
        '
        Me.SpliForm1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpliForm1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpliForm1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SpliForm1.IsSplitterFixed = True
        Me.SpliForm1.Location = New System.Drawing.Point(0, 0)
        Me.SpliForm1.Name = "SpliForm1"
        Me.SpliForm1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SpliForm1.Panel1
        '
        Me.SpliForm1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SpliForm1.Panel2
        '
        Me.SpliForm1.Panel2.Controls.Add(Me.panButs)
        Me.SpliForm1.Size = New System.Drawing.Size(370, 400)
        Me.SpliForm1.SplitterDistance = 354
        Me.SpliForm1.TabIndex = 0
        '
        'panButs
        '
        Me.panButs.Controls.Add(Me.butTxtEdit)
        Me.panButs.Controls.Add(Me.butDelete)
        Me.panButs.Controls.Add(Me.butRename)
        Me.panButs.Controls.Add(Me.butAdd_2)
        Me.panButs.Controls.Add(Me.butAdd_1)
        Me.panButs.Location = New System.Drawing.Point(12, 6)
        Me.panButs.Name = "panButs"
        Me.panButs.Size = New System.Drawing.Size(345, 27)
        Me.panButs.TabIndex = 25
        '
        'butTxtEdit
        '
        Me.butTxtEdit.Location = New System.Drawing.Point(276, 1)
        Me.butTxtEdit.Name = "butTxtEdit"
        Me.butTxtEdit.Size = New System.Drawing.Size(66, 21)
        Me.butTxtEdit.TabIndex = 23
        Me.butTxtEdit.Text = "编辑窗"
        Me.butTxtEdit.UseVisualStyleBackColor = True
        '
        'butDelete
        '
        Me.butDelete.Location = New System.Drawing.Point(208, 1)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(66, 21)
        Me.butDelete.TabIndex = 22
        Me.butDelete.Text = "删除"
        Me.butDelete.UseVisualStyleBackColor = True
        '
        'butRename
        '
        Me.butRename.Location = New System.Drawing.Point(139, 1)
        Me.butRename.Name = "butRename"
        Me.butRename.Size = New System.Drawing.Size(66, 21)
        Me.butRename.TabIndex = 21
        Me.butRename.Text = "修改名称"
        Me.butRename.UseVisualStyleBackColor = True
        '
        'butAdd_2
        '
        Me.butAdd_2.Location = New System.Drawing.Point(70, 1)
        Me.butAdd_2.Name = "butAdd_2"
        Me.butAdd_2.Size = New System.Drawing.Size(66, 21)
        Me.butAdd_2.TabIndex = 20
        Me.butAdd_2.Text = "添加子类"
        Me.butAdd_2.UseVisualStyleBackColor = True
        '
        'butAdd_1
        '
        Me.butAdd_1.Location = New System.Drawing.Point(1, 1)
        Me.butAdd_1.Name = "butAdd_1"
        Me.butAdd_1.Size = New System.Drawing.Size(66, 21)
        Me.butAdd_1.TabIndex = 19
        Me.butAdd_1.Text = "添加分类"
        Me.butAdd_1.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(366, 350)
        Me.TreeView1.TabIndex = 0
        '
        'cjTreeItemsEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.SpliForm1)
        Me.Name = "cjTreeItemsEdit"
        Me.Size = New System.Drawing.Size(370, 400)
        Me.SpliForm1.Panel1.ResumeLayout(False)
        Me.SpliForm1.Panel2.ResumeLayout(False)
        Me.SpliForm1.ResumeLayout(False)
        Me.panButs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SpliForm1 As System.Windows.Forms.SplitContainer
    Friend WithEvents panButs As System.Windows.Forms.Panel
    Friend WithEvents butTxtEdit As dllEvrerel_cj.cjButton
    Friend WithEvents butDelete As dllEvrerel_cj.cjButton
    Friend WithEvents butRename As dllEvrerel_cj.cjButton
    Friend WithEvents butAdd_2 As dllEvrerel_cj.cjButton
    Friend WithEvents butAdd_1 As dllEvrerel_cj.cjButton
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

End Class
