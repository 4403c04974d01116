<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class forGetFName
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
        Me.ediNote = New dllEvrerel_cj.cjEditBox
        Me.butBrowser = New dllEvrerel_cj.cjButton
        Me.texTarget = New dllEvrerel_cj.cjTextBox
        Me.labTarget = New dllEvrerel_cj.cjLabel
        Me.SpliForm.Panel1.SuspendLayout()
        Me.SpliForm.Panel2.SuspendLayout()
        Me.SpliForm.SuspendLayout()
        Me.SpliBottom.Panel2.SuspendLayout()
        Me.SpliBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpliForm
        '
        Me.SpliForm.Panel1.Controls.Add(Me.ediNote)
        Me.SpliForm.Panel1.Controls.Add(Me.butBrowser)
        Me.SpliForm.Panel1.Controls.Add(Me.texTarget)
        Me.SpliForm.Panel1.Controls.Add(Me.labTarget)
        Me.SpliForm.Size = New System.Drawing.Size(444, 227)
        Me.SpliForm.SplitterDistance = 177
        '
        'SpliBottom
        '
        Me.SpliBottom.Size = New System.Drawing.Size(444, 46)
        Me.SpliBottom.SplitterDistance = 262
        '
        'ediNote
        '
        Me.ediNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ediNote.DetectUrls = False
        Me.ediNote.Location = New System.Drawing.Point(12, 49)
        Me.ediNote.Name = "ediNote"
        Me.ediNote.ReadOnly = True
        Me.ediNote.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.ediNote.ShowSelectionMargin = True
        Me.ediNote.Size = New System.Drawing.Size(420, 96)
        Me.ediNote.TabIndex = 13
        Me.ediNote.Text = ""
        '
        'butBrowser
        '
        Me.butBrowser.Location = New System.Drawing.Point(386, 12)
        Me.butBrowser.Name = "butBrowser"
        Me.butBrowser.Size = New System.Drawing.Size(42, 22)
        Me.butBrowser.TabIndex = 12
        Me.butBrowser.Text = "浏览"
        Me.butBrowser.UseVisualStyleBackColor = True
        '
        'texTarget
        '
        Me.texTarget.Location = New System.Drawing.Point(70, 12)
        Me.texTarget.Name = "texTarget"
        Me.texTarget.Size = New System.Drawing.Size(314, 21)
        Me.texTarget.TabIndex = 11
        '
        'labTarget
        '
        Me.labTarget.AutoSize = True
        Me.labTarget.BackColor = System.Drawing.Color.Transparent
        Me.labTarget.Location = New System.Drawing.Point(10, 16)
        Me.labTarget.Name = "labTarget"
        Me.labTarget.Size = New System.Drawing.Size(53, 12)
        Me.labTarget.TabIndex = 10
        Me.labTarget.Text = "目标名称"
        '
        'forGetFName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(444, 227)
        Me.HelpButton = False
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Name = "forGetFName"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "forGetFName"
        Me.SpliForm.Panel1.ResumeLayout(False)
        Me.SpliForm.Panel1.PerformLayout()
        Me.SpliForm.Panel2.ResumeLayout(False)
        Me.SpliForm.ResumeLayout(False)
        Me.SpliBottom.Panel2.ResumeLayout(False)
        Me.SpliBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ediNote As dllEvrerel_cj.cjEditBox
    Friend WithEvents butBrowser As dllEvrerel_cj.cjButton
    Friend WithEvents labTarget As dllEvrerel_cj.cjLabel
    Public WithEvents texTarget As dllEvrerel_cj.cjTextBox
End Class
