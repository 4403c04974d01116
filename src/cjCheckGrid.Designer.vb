<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjCheckGrid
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ColCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColMc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sx_zd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sx_cd = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCheck, Me.ColMc, Me.ColSx, Me.sx_zd, Me.sx_cd})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 6
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(251, 169)
        Me.DataGridView1.TabIndex = 0
        '
        'ColCheck
        '
        Me.ColCheck.HeaderText = ""
        Me.ColCheck.Name = "ColCheck"
        Me.ColCheck.Width = 24
        '
        'ColMc
        '
        Me.ColMc.HeaderText = "字段名称"
        Me.ColMc.Name = "ColMc"
        Me.ColMc.ReadOnly = True
        Me.ColMc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColMc.Width = 120
        '
        'ColSx
        '
        Me.ColSx.HeaderText = "顺序号"
        Me.ColSx.Name = "ColSx"
        Me.ColSx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.ColSx.Width = 78
        '
        'sx_zd
        '
        Me.sx_zd.HeaderText = "字段标识"
        Me.sx_zd.MinimumWidth = 2
        Me.sx_zd.Name = "sx_zd"
        Me.sx_zd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sx_zd.Visible = False
        Me.sx_zd.Width = 2
        '
        'sx_cd
        '
        Me.sx_cd.HeaderText = "字段长度"
        Me.sx_cd.MinimumWidth = 2
        Me.sx_cd.Name = "sx_cd"
        Me.sx_cd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sx_cd.Visible = False
        Me.sx_cd.Width = 2
        '
        'cjCheckGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "cjCheckGrid"
        Me.Size = New System.Drawing.Size(251, 169)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColMc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sx_zd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sx_cd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

End Class
