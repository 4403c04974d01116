''' <summary>
''' A labelled text entry with an optional combo list or tree picker beside it, plus a check box.
''' z_Load and z_Load1 set the label, build the list through z_Load2 and z_CjComboBox1Set, and then
''' assign the value. The list must exist first, because a Nothing value takes its first entry. A
''' first array element equal to conZdTreeEdit builds a tree instead of combo items, and clicking
''' the combo then opens a multi-select dialog that fills the text box. The text box and combo copy
''' text to each other, and z_GetValue returns the trimmed text box.
''' </summary>
Public Class cjCombTex_zf
    Implements claWjsxCtrl

    Public zl_Enable As Boolean = False            '控件是否许可编辑

    Private zo_ZdTreeEdit As cjTreeItemsEdit = Nothing    '自定义下拉树菜单控件

    ''' <summary>
    ''' Whether the list is shown, as last set; the list's Visible reads False while the form is hidden.
    ''' </summary>
    Private zl_CombVisi As Boolean = False

#Region "自定义下拉列表及键入,【0.整数】【1.文本】【2.备注】【3.日期】【8.子目录】【4.数值型】"
    Private Sub cjCombTex_zf_Load(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles MyBase.Load
        cjCombTex_zf_SizeChanged(New Object, New EventArgs())
    End Sub
    '装载【0.整数】【1.文本】【2.备注】【3.日期】【8.子目录】【4.数值型】
    Public Sub z_Load(ByVal nSxcd As Integer, _
                      ByVal cLabel As String, ByVal cText As String, ByVal aArri As Array)
        Me.CjCheckBox1.Checked = False
        Me.CjLabel1.Text = cLabel
        '属性装载
        Me.z_Load2(nSxcd, aArri)
        '初始赋值 (after the list, whose first entry is the default)
        Me.z_Value(cText)
    End Sub
    '装载
    Public Sub z_Load1(ByVal nSxcd As Integer, _
                       ByVal cLabel As String, ByVal cText As String, ByVal aArri As Array, ByVal cJsnr2 As String)
        ' The box is ticked only when it is enabled and cJsnr2 is exactly "True". A disabled box
        ' is always cleared.
        If Me.CjCheckBox1.Enabled Then
            '是否是非条件
            If Not cJsnr2 Is Nothing AndAlso cJsnr2 = "True" Then
                Me.CjCheckBox1.Checked = True
            Else
                Me.CjCheckBox1.Checked = False
            End If
        Else
            Me.CjCheckBox1.Checked = False
        End If
        Me.CjLabel1.Text = cLabel
        '属性装载
        Me.z_Load2(nSxcd, aArri)
        '初始赋值 (after the list, whose first entry is the default)
        Me.z_Value(cText)
    End Sub
    '属性装载
    Public Sub z_Load2(ByVal nSxcd As Integer, ByVal aArri As Array)
        '最大合样长度
        If nSxcd > 0 Then Me.CjTextBox1.MaxLength = nSxcd
        '下拉列表新建
        Me.z_CjComboBox1Set(aArri)
    End Sub

    Private Sub cjCombTex_zf_SizeChanged(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles Me.SizeChanged
        '是否含有非条件
        If Me.CjCheckBox1.Enabled Then
            ' For example, with Width 200, a check box 20 wide and the combo at Left 70: the box
            ' goes to 179, the combo gets 179 - 6 - 70 = 103, and the text box 85 when the list is
            ' shown.
            Me.CjCheckBox1.Left = Me.Width - Me.CjCheckBox1.Width - 1
            Me.CjComboBox1.Width = Me.CjCheckBox1.Left _
                                            - 6 - Me.CjComboBox1.Left
        Else
            Me.CjComboBox1.Width = Me.Width - Me.CjComboBox1.Left _
                                              - 1
        End If
        '普通字符域小于下拉列表时的宽度
        If Me.CjComboBox1.Visible Then
            Me.CjTextBox1.Width = Me.CjComboBox1.Width - 18
        Else
            Me.CjTextBox1.Width = Me.CjComboBox1.Width
        End If
    End Sub
    Private Sub CjTextBox1_LostFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles CjTextBox1.LostFocus
        Me.CjComboBox1.Text = Me.CjTextBox1.Text
    End Sub

    Private Sub CjComboBox1_Click(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles CjComboBox1.Click
        ' Without a tree, a click does nothing here and the normal combo list behaves as usual.
        If Me.zo_ZdTreeEdit Is Nothing Then Exit Sub
        '下拉树菜单多选。标准：编号1,编号2
        Dim oScreenPoint As Point = Me.CjComboBox1.PointToScreen(New Point(0, 0))
        Dim nScreenX As Integer = oScreenPoint.X
        Dim nScreenY As Integer = oScreenPoint.Y + Me.CjComboBox1.Height
        Dim aForTreeMult As New forTreeMult(Me.zo_ZdTreeEdit)
        aForTreeMult.StartPosition = FormStartPosition.Manual
        ' The dialog's size and the point just below the combo are passed in before the form is
        ' placed at nScreenX, nScreenY.
        claPriPara.z_GetFormLocation(aForTreeMult.Width, aForTreeMult.Height, nScreenX, nScreenY)
        aForTreeMult.Location = New Point(nScreenX, nScreenY)
        Dim dResult As DialogResult = aForTreeMult.ShowDialog
        If dResult = Windows.Forms.DialogResult.OK Then
            Me.CjTextBox1.Text = aForTreeMult.z_GetChecked_jh
        End If
    End Sub
    Private Sub CjComboBox1_SelectedValueChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) Handles CjComboBox1.SelectedValueChanged
        Me.CjTextBox1.Text = Me.CjComboBox1.Text
    End Sub

    Private Sub CjTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CjTextBox1.TextChanged
        Dim cNewText As String = Me.CjTextBox1.Text.TrimEnd
        ' Trailing spaces are ignored, so "abcdef " with MaxLength 4 warns and truncates to
        ' "abcd". Setting Text re-enters this handler, which then passes.
        If cNewText.Length > Me.CjTextBox1.MaxLength Then
            MessageBox.Show(cNewText & vbNewLine & vbNewLine & _
                            "当前字符数已超出本输入栏许可的最大长度，超出的部分将被截断！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.CjTextBox1.Text = cNewText.Substring(0, Me.CjTextBox1.MaxLength)
            Exit Sub
        End If
    End Sub


    Public Sub z_CjComboBox1Set(ByVal aArri As Array)
        Me.CjComboBox1.Items.Clear()
        ' Any previous tree is dropped on every rebuild, so a later plain list disables the tree
        ' dialog.
        Me.zo_ZdTreeEdit = Nothing
        If aArri Is Nothing OrElse _
           aArri.Length = 0 OrElse _
           (aArri.Length = 1 And aArri(0).ToString.Trim.Length = 0) Then
            Me.zl_CombVisi = False
            Me.CjComboBox1.Visible = False
            Me.CjTextBox1.Width = Me.CjComboBox1.Width
        Else
            Me.zl_CombVisi = True
            Me.CjComboBox1.Visible = True
            '普通字符域小于下拉列表时的宽度
            Me.CjTextBox1.Width = Me.CjComboBox1.Width - 18
            ' In the tree case no combo items are added, so a Nothing value in z_Value becomes "".
            ' The CType on the next lines needs a String array.
            If aArri(0) <> conZdTreeEdit Then
                Me.CjComboBox1.Items.AddRange(aArri)
            Else
                Me.zo_ZdTreeEdit = New cjTreeItemsEdit
                Me.zo_ZdTreeEdit.Dock = DockStyle.Fill
                Me.zo_ZdTreeEdit.z_New(conZdTreeEdit, 0)
                '<+>前导符串分隔，一棵树接在后面;<->树内层次关系
                Me.zo_ZdTreeEdit.z_InitTree(CType(aArri, String()))
            End If
        End If
    End Sub
    '初始赋值
    Public Sub z_Value(ByVal cText As String) Implements claWjsxCtrl.z_Value
        ' Only Nothing picks a default; an explicit "" stays empty.
        If cText Is Nothing Then
            If Me.zl_CombVisi AndAlso _
               Me.CjComboBox1.Items.Count > 0 Then
                cText = CStr(Me.CjComboBox1.Items.Item(0))
            Else
                cText = ""
            End If
        End If
        Me.CjTextBox1.Text = cText
        Me.CjComboBox1.Text = cText
    End Sub
    '取值
    Public Function z_GetValue() As String Implements claWjsxCtrl.z_GetValue
        Return Me.CjTextBox1.Text.Trim
    End Function
    '前景颜色
    Public Sub z_ForeColor(ByVal nColor As Integer) Implements claWjsxCtrl.z_ForeColor
        Me.CjTextBox1.ForeColor = Color.FromArgb(nColor)
    End Sub
    '是否允许编辑
    Public Sub z_IsEnable(ByVal lEnable As Boolean) Implements claWjsxCtrl.z_IsEnable
        Me.CjTextBox1.ReadOnly = Not lEnable
        ' Enabling never re-shows the list; only z_CjComboBox1Set does.
        If Not lEnable Then
            Me.zl_CombVisi = False
            Me.CjComboBox1.Visible = False
            Me.CjTextBox1.Width = Me.CjComboBox1.Width
        End If
        Me.zl_Enable = lEnable
    End Sub

    Public Sub z_SetWidth(ByVal nSxcd As Integer, ByVal nMaxWidth As Integer)
        '设置宽度
        Dim nWidth As Integer = Me.CjTextBox1.Left + nSxcd * 11 + 19
        If nWidth > nMaxWidth Then
            Me.Width = nMaxWidth
        ElseIf nSxcd < 5 Then
            Me.Width = nWidth + (5 - nSxcd) * 2
        Else
            Me.Width = nWidth
        End If
    End Sub

#End Region


End Class
