''' <summary>
''' Text editor window: a constructor loads the caller's text into TexStrEdit, menu items load a
''' file into it or save it elsewhere, and the buttons close the form. The public zl_Changed flag
''' tracks edits: TextChanged sets it, Load clears it, and FormClosing checks it before a cancelled
''' close discards edits.
''' </summary>
Public Class forTxtEdit
    ''' <summary>
    ''' Public, so code outside the form can read it; any text change sets it, including the
    ''' constructor's own assignment.
    ''' </summary>
    Public zl_Changed As Boolean = False
    Public Sub New(ByVal cText As String)
        ' This call is required by the designer.
        InitializeComponent()
        TexStrEdit.Font = New Font("宋体", 10, GraphicsUnit.Point)
        TexStrEdit.Text = cText
    End Sub
    Public Sub New(ByVal cText As String, ByVal nFlag As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        TexStrEdit.Font = New Font("宋体", 10, GraphicsUnit.Point)
        TexStrEdit.Text = cText
        'nFlag=0：只显示‘关闭’；
        Select Case nFlag
            ' Only 0 changes the layout, hiding confirm and relabelling cancel as close; any other
            ' value keeps the designer's buttons.
            Case 0
                Me.butConfirm.Visible = False
                Me.butCancel.Text = "关闭"
            Case Else

        End Select
    End Sub
    Private Sub forTxtEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TexStrEdit.Select(0, 0)
        ' Setting Text in the constructor already raised TextChanged, so the flag is cleared here
        ' to count only user edits.
        zl_Changed = False
    End Sub
    Private Sub forTxtEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close with result Cancel and pending edits asks; any answer but OK sets e.Cancel
        ' and keeps the window open, while OK clears the flag.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel AndAlso zl_Changed Then
            Dim DialogResult1 As New DialogResult
            DialogResult1 = MessageBox.Show("取消当前编辑，并关闭窗口？", "提示", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            Select Case DialogResult1
                Case Is <> Windows.Forms.DialogResult.OK
                    e.Cancel = True
                Case Else
                    zl_Changed = False
            End Select
        End If
    End Sub
    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        z_close(1)
    End Sub
    Private Sub texStrEdit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TexStrEdit.TextChanged
        If Not zl_Changed Then zl_Changed = True
    End Sub
    Private Sub M1Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1Open.Click
        Dim strOpen As New OpenFileDialog
        strOpen.Multiselect = False
        strOpen.CheckFileExists = True
        strOpen.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        strOpen.DefaultExt = "txt"
        strOpen.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim DialogResult1 As Windows.Forms.DialogResult = strOpen.ShowDialog()
        If DialogResult1 = Windows.Forms.DialogResult.OK Then
            Dim strFlName As String = strOpen.FileName

            Dim cVal As String = dllCommon_cj.namStrings.FileToStr(strFlName)
            ' A Nothing result becomes empty, so replacing clears the box and appending leaves it
            ' unchanged.
            If cVal Is Nothing Then cVal = ""
            Dim DialogResult2 As New DialogResult
            DialogResult2 = MessageBox.Show("是否替换当前编辑内容？" & vbNewLine & vbNewLine & _
                "按『是』键时替换； 按『否』键在后面添加。", "提示", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Yes replaces all text; No appends at the end with no separator.
            If DialogResult2 = Windows.Forms.DialogResult.Yes Then
                TexStrEdit.Text = cVal
            Else
                TexStrEdit.AppendText(cVal)
            End If
        End If
    End Sub
    Private Sub M1SaveOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1SaveOther.Click
        Dim strSave As New SaveFileDialog
        strSave.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim rtn As Windows.Forms.DialogResult = strSave.ShowDialog()
        If rtn = Windows.Forms.DialogResult.OK Then
            Dim strNewFile As String = strSave.FileName
            Dim rtn2 As New DialogResult
            ' Defaults to Yes so a new file is written without asking; only an existing name
            ' prompts.
            rtn2 = DialogResult.Yes
            If IO.File.Exists(strNewFile) Then
                rtn2 = MessageBox.Show(strNewFile & vbNewLine & vbNewLine & "发现同名文件，是否覆盖该文件？", "提示", MessageBoxButtons.YesNo)
            End If
            If rtn2 = DialogResult.Yes Then
                Dim cVal As String = TexStrEdit.Text
                ' Always written as UTF-16 (Encoding.Unicode), whatever extension was chosen.
                dllCommon_cj.namStrings.StrToFile(cVal, strNewFile, False, System.Text.Encoding.Unicode)
            End If
        End If
    End Sub
    Private Sub TM2Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TM2Edit.Click
        ' Shows the text box's zo_CMStrip under the menu strip, at x 49 and one pixel below
        ' TM2Edit's height.
        TexStrEdit.zo_CMStrip.Show(Me.MenuStrip1, New Point(49, TM2Edit.Height + 1))
    End Sub

End Class
